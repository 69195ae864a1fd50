Imports Microsoft.LightSwitch

''' <summary>
''' The running application, through which the host makes its data workspaces.
''' </summary>
Public NotInheritable Class Application
    Implements IApplication(Of DataWorkspace)

    Public Shared ReadOnly Property Current As New Application()

    Public Function CreateDataWorkspace() As DataWorkspace Implements IApplication(Of DataWorkspace).CreateDataWorkspace
        Return New DataWorkspace()
    End Function
End Class

''' <summary>
''' One unit of work over the application's data service.
''' </summary>
Public NotInheritable Class DataWorkspace
    Public Sub New()
        ApplicationData = New ApplicationData()
        ApplicationData.Details.DataWorkspace = Me
    End Sub

    Public ReadOnly Property ApplicationData As ApplicationData
End Class
