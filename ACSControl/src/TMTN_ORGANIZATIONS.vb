''' <summary>
''' Holds one organization record with code, name, contact and audit fields. A numeric ORG_CITY_ID
''' sits beside an overridable TMTN_CITIES reference, which starts as Nothing, while TREC_VISITS
''' starts as an empty HashSet so items can be added straight away.
''' </summary>
Public Class TMTN_ORGANIZATIONS
    Public Property ORG_ID As Long
    Public Property ORG_CODE As String
    Public Property ORG_NAME As String
    Public Property ORG_DESCRIPTION As String
    Public Property ORG_CITY_ID As Long
    Public Property ORG_ADDRESS As String
    Public Property ORG_PHONE As String
    Public Property ORG_CONTACT As String
    Public Property ORG_CREATED_BY As String
    Public Property ORG_CREATED_ON As DateTime
    Public Property ORG_MODIFIED_BY As String
    Public Property ORG_MODIFIED_ON As DateTime
    Public Property ORG_VERSION As Long
    Public Property ORG_DELETED As String

    Public Overridable Property TMTN_CITIES As TMTN_CITIES

    Public Overridable Property TREC_VISITS As ICollection(Of TREC_VISITS) = New HashSet(Of TREC_VISITS)

End Class
