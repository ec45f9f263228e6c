' The program's settings, with their defaults; ClientesConDeuda.exe.config may override them.
Imports System.Configuration

Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits ApplicationSettingsBase

        ''' <summary>
        ''' One shared instance, wrapped by Synchronized so that reads from more than one thread go
        ''' through a lock; the default values below apply when the config file does not set a key.
        ''' </summary>
        Public Shared ReadOnly Property [Default] As MySettings = CType(Synchronized(New MySettings()), MySettings)

        ' SQL Server on this machine; the stand-in keeps the catalog as ClientesConDeuda.db.
        <ApplicationScopedSetting(), DefaultSettingValue("Provider=SQLOLEDB;Data Source=localhost;Initial Catalog=ClientesConDeuda;User ID=caja")>
        Public ReadOnly Property Conexion As String
            Get
                ' Me("Conexion") looks the value up by name in the base class's property
                ' collection, so the key string must match the property name exactly. Inicio opens
                ' an OleDbConnection with this text before anything else runs.
                Return CStr(Me("Conexion"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("Castellano")>
        Public ReadOnly Property Idioma As String
            Get
                ' Inicio appends this name to the Idiomas folder under the startup path, for
                ' example Idiomas/Castellano, where the screen's text catalogue is looked for.
                Return CStr(Me("Idioma"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("1")>
        Public ReadOnly Property Usuario As Long
            Get
                ' The text default "1" is converted by CLng to 1; Inicio copies it into IdUsuario,
                ' which the route filter of the debt list compares with id_Usuario.
                Return CLng(Me("Usuario"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("False")>
        Public ReadOnly Property ControlDeudasRepartidos As Boolean
            Get
                ' With the default "False", CBool gives False, so the debt list is not limited to
                ' the user's routes unless the config says otherwise.
                Return CBool(Me("ControlDeudasRepartidos"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("Tienda")>
        Public ReadOnly Property Organizacion As String
            Get
                Return CStr(Me("Organizacion"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("False")>
        Public ReadOnly Property FiltrarTienda As Boolean
            Get
                Return CBool(Me("FiltrarTienda"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("")>
        Public ReadOnly Property CodTienda As String
            Get
                Return CStr(Me("CodTienda"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("0")>
        Public ReadOnly Property FacturaElectronica As Integer
            Get
                Return CInt(Me("FacturaElectronica"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("0")>
        Public ReadOnly Property FacturaElectronicaNorm As Integer
            Get
                Return CInt(Me("FacturaElectronicaNorm"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("0")>
        Public ReadOnly Property NroCuenta1 As Long
            Get
                Return CLng(Me("NroCuenta1"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("0")>
        Public ReadOnly Property NroCuenta2 As Long
            Get
                Return CLng(Me("NroCuenta2"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("0")>
        Public ReadOnly Property cliente_caja As Long
            Get
                ' Inicio passes this value as the last argument when it opens the debts screen.
                Return CLng(Me("cliente_caja"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("0")>
        Public ReadOnly Property tot_acepta_caja As Double
            Get
                Return CDbl(Me("tot_acepta_caja"))
            End Get
        End Property

        <ApplicationScopedSetting(), DefaultSettingValue("0")>
        Public ReadOnly Property Usuario_confirma As Integer
            Get
                Return CInt(Me("Usuario_confirma"))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets code write My.Settings without naming this module.
    ''' </summary>
    <HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As MySettings
            Get
                ' Every My.Settings read returns the same Default instance.
                Return MySettings.Default
            End Get
        End Property
    End Module
End Namespace
