' Passes each later launch of this single-instance application, with its event arguments, to
' mdiObrivoMain's handler.
Namespace My

    Partial Friend Class MyApplication

        Public Sub Me_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' Reading My.Forms.mdiObrivoMain creates that form's default instance if none exists
            ' yet.
            My.Forms.mdiObrivoMain.mdiObrivoMain_StartupNextInstance(e)
        End Sub

    End Class

End Namespace
