''' <summary>
''' Answers version questions from TMTN_VERSION_CONTROL, counting only rows with VCT_DELETED "N" and
''' VCT_ENABLED "Y". One method gives the repository URL of such a row of type "UI". The other tells
''' whether a given version is listed for a given type.
''' </summary>
Public Class TmtnVersionControlDao


    Private Context As AcsContext


    Public Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub


    Public Function GetCurrentRepositoyUrl() As String
        Try

            Dim QueryString = From a In Context.TMTN_VERSION_CONTROL
                Where a.VCT_DELETED = "N" _
                AndAlso a.VCT_ENABLED = "Y" _
                AndAlso a.VCT_TYPE = "UI"
                Select a.VCT_REPOSITORY_URL
            ' With no matching row this returns Nothing. With several, the query sets no order, so
            ' which URL comes back is not fixed.
            Return QueryString.FirstOrDefault

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidateVersion(ByVal AppVersion As String, ByVal Type As String) As Boolean
        Try

            ' Version and type must equal the stored values, so for example "1.2" does not match a
            ' row holding "1.2.0".
            Dim QueryString = From a In Context.TMTN_VERSION_CONTROL
                Where a.VCT_DELETED = "N" _
                AndAlso a.VCT_ENABLED = "Y" _
                AndAlso a.VCT_TYPE = Type _
                AndAlso a.VCT_APP_VERSION = AppVersion
                Select a

            ' True when an enabled, not-deleted row of this type holds this version.
            If QueryString.Count > 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
