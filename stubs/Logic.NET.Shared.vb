' Stand-in for the ERP's Logic.NET.Shared library. The ERP's login is not rebuilt: the logged-in
' user and the company come from the program's config.
Imports System.Configuration
Imports LogicADONET

Namespace Logic.NET.Shared
    Public Module SharedMethods
        Public DbLogicDb As ClsLogicDb

        ''' <summary>Takes the login from the config and opens DbLogicDb once, from the connection string LogicDb.</summary>
        Public Sub OpenConnections()
            ClsLOGICGlobal.UserName = ConfigurationManager.AppSettings("UserName")
            ClsLOGICGlobal.PropClsCompanyDetails.CompanyName = ConfigurationManager.AppSettings("CompanyName")
            If DbLogicDb Is Nothing Then
                Dim VarSetting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("LogicDb")
                DbLogicDb = New ClsLogicDb(VarSetting.ConnectionString, VarSetting.ProviderName)
            End If
        End Sub

        Public Sub DisplayError(ByVal ex As Exception)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub
    End Module

    Public Class ClsLOGICGlobal
        Public Shared UserName As String = ""
        Public Shared ReadOnly Property PropClsCompanyDetails As New ClsCompanyDetails

        Public Shared ReadOnly Property IsSupervisorUser As Boolean
            Get
                Return UserName = "SUPERVISOR"
            End Get
        End Property
    End Class

    Public Class ClsCompanyDetails
        Public Property CompanyName As String = ""
    End Class
End Namespace
