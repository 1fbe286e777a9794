''' <summary>
''' Holds the assembly's shared string constants for item fields: SKU, classification, units of
''' measure, barcodes, price, stock and picking limits, serial, lot and date tracking, five generic
''' fields with labels, and weight, volume and size values. It also holds one Hashtable that any
''' code in the assembly can reach. The module has no access modifier, so it is Friend and its
''' Public members are visible only inside this assembly. Because these are Const, their text is
''' compiled into each place that uses them.
''' </summary>
Module InterfaceItemsModule
    ' InterfaceRead Const declaration
    Public Const IRPermitido As String = "Permitido"

    Public Const IRLinea As String = "Linea"


    Public Const IRFactor As String = "UOM_FACTOR"

    ''' <summary>
    ''' Each of the five numbered field names has a matching FIELDn_LABEL constant further down with
    ''' the same index.
    ''' </summary>
    Public Const IRField1 As String = "FIELD1"


    Public Const IRField2 As String = "FIELD2"


    Public Const IRField3 As String = "FIELD3"


    Public Const IRField4 As String = "FIELD4"


    Public Const IRField5 As String = "FIELD5"

    Public Const IRSku As String = "SKU"

    Public Const IRClassification As String = "SLOTTING_CLASSIFICATION"

    Public Const IRDescription As String = "DESCRIPTION"

    Public Const IRItemType As String = "ITEMTYPE_ID"

    Public Const IRUomPr As String = "UOM_PR_ID"


    Public Const IRPackaging As String = "PACKAGING"


    Public Const IRState As String = "STATE"

    Public Const IRAllowed As String = "PERMITIDO"

    Public Const IRSku2 As String = "SKU2"

    Public Const IRUomSc As String = "UOM_SC_ID"

    Public Const IRUomTracking As String = "UOM_TRACKING"

    Public Const IRUomInputs As String = "UOM_INPUTS"

    Public Const IRUomOutPuts As String = "UOM_OUTPUTS"

    Public Const IREan13 As String = "EAN13"

    Public Const IREan14 As String = "EAN14"

    Public Const IRPrice As String = "PRICE"

    Public Const IRStockMin As String = "STOCK_MIN"

    Public Const IRStockMax As String = "STOCK_MAX"

    Public Const IRPickingMin As String = "PICKING_MIN"

    Public Const IRPickingMax As String = "PICKING_MAX"

    Public Const IRSerialNumber As String = "SERIAL_NUMBER"

    Public Const IRLot As String = "LOT"

    Public Const IRExpiryDate As String = "EXPIRY_DATE"

    Public Const IRCreatedDate As String = "CREATED_DATE"


    ''' <summary>
    ''' Any text this is compared against must match "WEIHING" exactly as spelled here.
    ''' </summary>
    Public Const IRWeihing As String = "WEIHING"

    Public Const IRFieldLabel1 As String = "FIELD1_LABEL"

    Public Const IRFieldLabel2 As String = "FIELD2_LABEL"

    Public Const IRFieldLabel3 As String = "FIELD3_LABEL"

    Public Const IRFieldLabel4 As String = "FIELD4_LABEL"

    Public Const IRFieldLabel5 As String = "FIELD5_LABEL"


    ''' <summary>
    ''' Weight and volume each get their own unit constant, while height, depth and width below have
    ''' only SIZE_UOM_ID among them.
    ''' </summary>
    Public Const IRWeightUom As String = "WEIGHT_UOM_ID"

    Public Const IRWeight As String = "WEIGHT_VALUE"

    Public Const IRVolumeUom As String = "VOLUME_UOM_ID"

    Public Const IRVolume As String = "VOLUME_VALUE"

    Public Const IRSizeUom As String = "SIZE_UOM_ID"

    Public Const IRHeight As String = "HEIGHT_VALUE"

    Public Const IRDepth As String = "DEPTH_VALUE"

    Public Const IRWidth As String = "WIDTH_VALUE"
    ''' <summary>
    ''' It has no initializer, so it stays Nothing until some code assigns a Hashtable, and using it
    ''' before then throws NullReferenceException.
    ''' </summary>
    Public ht_DgError As Hashtable
End Module
