''' <summary>
''' Holder the grid creates for its models; no member of it is used yet.
''' </summary>
Public Class BRIVIVIADatagridControlModels
End Class
