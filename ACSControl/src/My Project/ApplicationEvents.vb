Namespace My

    Partial Friend Class MyApplication

        ' Before MainFrm is created: the lists LoginFrm and MainFrm read at load, and the update URL.
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Using Context As New AcsContext
                References.cities = New TmtnCitiesDao(Context).GetList()
                AppModule.CurrentRepositoyUrl = New TmtnVersionControlDao(Context).GetCurrentRepositoyUrl()
            End Using
            References._menuItems = New SecureService().TmtnMenuItemsGetList()
        End Sub

    End Class

End Namespace
