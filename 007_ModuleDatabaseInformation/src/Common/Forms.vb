Namespace Common
''' <summary>
''' Holds the one running Database Information window, which Startup assigns before calling Application.Run.
''' </summary>
Class Forms

#Region "Variables"

    Private Shared _Main As Global.[Module].DatabaseInformation.Forms.MainOld

#End Region

#Region "Properties"

    Friend Shared Property Main() As Global.[Module].DatabaseInformation.Forms.MainOld
        Get
            Return _Main
        End Get
        Set(ByVal value As Global.[Module].DatabaseInformation.Forms.MainOld)
            _Main = value
        End Set
    End Property

#End Region

End Class
End Namespace
