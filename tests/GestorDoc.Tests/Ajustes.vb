Imports System.Configuration

''' <summary>
''' Mono's settings provider reads the .config of the program that runs, here the test runner's, so
''' the tests hand My.Settings the values of their own copy of src/App.config.
''' </summary>
<SetUpFixture>
Public Class Ajustes
    <OneTimeSetUp>
    Public Sub CargarAjustes()
        Dim seccion = CType(ConfigurationManager.GetSection("applicationSettings/GestorDoc.My.MySettings"), ClientSettingsSection)
        For Each ajuste As SettingElement In seccion.Settings
            Global.GestorDoc.My.MySettings.Default(ajuste.Name) = ajuste.Value.ValueXml.InnerText
        Next
    End Sub
End Class
