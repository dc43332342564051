' Holds the server's folder and connection options in fields, each backed by a value under the
' local machine registry hive. The constructor loads every field through a private read function,
' which falls back to a hard-coded default when the subkey or value is missing or cannot be
' converted. Each public property setter stores the field first and then writes the same value to
' the registry, so assigning a property also persists it. The ReRead methods refresh fields from
' the registry, while the SetDefault methods reset fields only and leave stored values untouched
' until a property is assigned.
Option Compare Text
Imports Microsoft.Win32

Public Class clsBT
  
    ''' <summary>
    ''' Persisted as its integer value under the "Sending type" name, so renumbering these members
    ''' changes the meaning of values already stored.
    ''' </summary>
    Public Enum eSendingType
    SingleFile = 0
    Random = 1
    MultiFile = 2
    End Enum

#Region "Settings Declarations"
    ''' <summary>
    ''' Startup folder of the application, set first in the constructor; every default path in this
    ''' class is built by appending a subfolder or file name to it.
    ''' </summary>
    Private strAppPath As String

    Private m_InboxFolderPath As String
    ''' <summary>
    ''' Like every setter in this class, the field is updated before the registry write, so if the
    ''' write throws, the in-memory value has already changed while the stored one has not.
    ''' </summary>
    Public Property InboxFolderPath() As String
        Get
            Return m_InboxFolderPath
        End Get
        Set(ByVal value As String)
            m_InboxFolderPath = value
            Call WritteInboxFolderPath(value)
        End Set
    End Property

    Private m_OutboxFolderPath As String
    Public Property OutboxFolderPath() As String
        Get
            Return m_OutboxFolderPath
        End Get
        Set(ByVal value As String)
            m_OutboxFolderPath = value
            Call WritteOutboxFolderPath(value)
        End Set
    End Property
#End Region

#Region "Server Options Declarations"
    Private m_WelcomeFile As String
    Public Property WelcomeFile() As String
        Get
            Return m_WelcomeFile
        End Get
        Set(ByVal value As String)
            m_WelcomeFile = value
            Call WritteWelcomeFile(value)
        End Set
    End Property

    ''' <summary>
    ''' Kept in the registry as text and parsed back with TimeSpan.Parse; the default is 16 seconds.
    ''' </summary>
    Private m_QueryLength As TimeSpan
    Public Property QueryLength() As TimeSpan
        Get
            Return m_QueryLength
        End Get
        Set(ByVal value As TimeSpan)
            m_QueryLength = value
            Call WritteQueryLength(value)
        End Set
    End Property

    Private m_ShowHelpHints As Boolean
    Public Property ShowHelpHints() As Boolean
        Get
            Return m_ShowHelpHints
        End Get
        Set(ByVal value As Boolean)
            m_ShowHelpHints = value
            Call WritteShowHelpHints(value)
        End Set
    End Property

    Private m_ConnectionTimeout As Integer
    Public Property ConnectionTimeout() As Integer
        Get
            Return m_ConnectionTimeout
        End Get
        Set(ByVal value As Integer)
            m_ConnectionTimeout = value
            Call WritteConnectionTimeout(value)
        End Set
    End Property

    Private m_PIN As String 'for pairing
    Public Property PIN() As String
        Get
            Return m_PIN
        End Get
        Set(ByVal value As String)
            m_PIN = value
            Call WrittePIN(value)
        End Set
    End Property

    Private m_PINrequest As Boolean
    Public Property PINrequest() As Boolean
        Get
            Return m_PINrequest
        End Get
        Set(ByVal value As Boolean)
            m_PINrequest = value
            Call WrittePINrequest(value)
        End Set
    End Property

    Private m_SendingType As eSendingType
    Public Property SendingType() As eSendingType
        Get
            Return m_SendingType
        End Get
        Set(ByVal value As eSendingType)
            m_SendingType = value
            Call WritteSendingType(value)
        End Set
    End Property
#End Region

#Region "Settings Functions"

    ''' <summary>
    ''' Opens the settings subkey read-only and returns the stored path, or the Inbox folder under
    ''' the startup folder when none is stored; with a startup folder of C:\App and no value, the
    ''' result is C:\App\Inbox.
    ''' </summary>
    Private Function fReadInboxFolderPath() As String

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            ' OpenSubKey returns Nothing when the subkey does not exist, so the following GetValue
            ' throws and the Catch supplies the default.
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Settings")

            ValueObject = key.GetValue("InboxFolderPath")
            key.Close()
            ' A missing value leaves ValueObject as Nothing, which compares equal to an empty
            ' string, so both a missing and an empty value take the default branch.
            If ValueObject <> "" Then
                fReadInboxFolderPath = ValueObject
            Else
                fReadInboxFolderPath = strAppPath & "\Inbox"
            End If

        Catch

            ' Any failure, including lack of read access to the key, ends here with the same
            ' default as an empty value.
            fReadInboxFolderPath = strAppPath & "\Inbox"

        End Try

    End Function

    Private Sub WritteInboxFolderPath(ByVal path As String)

        Dim key As RegistryKey

        ' CreateSubKey opens the subkey for writing and creates it if needed; there is no Try, so
        ' a failure such as missing write rights under the local machine hive reaches whoever
        ' assigned the property.
        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Settings")

        key.SetValue("InboxFolderPath", path)
        key.Close()

    End Sub

    ''' <summary>
    ''' Same pattern as the inbox read, using the OutboxFolderPath value and an Outbox folder under
    ''' the startup folder as default.
    ''' </summary>
    Private Function fReadOutboxFolderPath() As String

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Settings")

            ValueObject = key.GetValue("OutboxFolderPath")
            key.Close()
            If ValueObject <> "" Then
                fReadOutboxFolderPath = ValueObject
            Else
                fReadOutboxFolderPath = strAppPath & "\Outbox"
            End If

        Catch

            fReadOutboxFolderPath = strAppPath & "\Outbox"

        End Try

    End Function

    Private Sub WritteOutboxFolderPath(ByVal path As String)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Settings")

        key.SetValue("OutboxFolderPath", path)
        key.Close()

    End Sub

#End Region

#Region "Server Options Functions"

    ''' <summary>
    ''' Falls back to an image file in the startup folder; only the path is produced, the file's
    ''' existence is not checked.
    ''' </summary>
    Private Function fReadWelcomeFile() As String

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

            ValueObject = key.GetValue("WelcomeFile")
            key.Close()
            If ValueObject <> "" Then
                fReadWelcomeFile = ValueObject
            Else
                fReadWelcomeFile = strAppPath & "\DORLALIA.jpg"
            End If

        Catch

            fReadWelcomeFile = strAppPath & "\DORLALIA.jpg"

        End Try

    End Function

    Private Sub WritteWelcomeFile(ByVal filepath As String)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

        key.SetValue("WelcomeFile", filepath)
        key.Close()

    End Sub

    Private Function fReadQueryLength() As TimeSpan

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

            ValueObject = key.GetValue("QueryLength")
            key.Close()
            ' Unlike the string reads, this checks only for Nothing, so an empty or malformed
            ' string reaches TimeSpan.Parse, throws, and lands in the Catch with the 16 second
            ' default.
            If Not ValueObject Is Nothing Then
                fReadQueryLength = TimeSpan.Parse(ValueObject)
            Else
                fReadQueryLength = TimeSpan.FromSeconds(16)
            End If

        Catch

            fReadQueryLength = TimeSpan.FromSeconds(16)

        End Try

    End Function

    Private Sub WritteQueryLength(ByVal period As TimeSpan)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

        ' SetValue stores a TimeSpan as its string form, for example 00:00:16, which is the text
        ' fReadQueryLength parses back.
        key.SetValue("QueryLength", period)
        key.Close()

    End Sub

    Private Function fReadShowHelpHints() As Boolean

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

            ValueObject = key.GetValue("ShowHelpHints")
            key.Close()
            If Not ValueObject Is Nothing Then
                ' The value was written from a Boolean, so it comes back as the text True or False
                ' and is converted implicitly; any other text throws and yields the True default.
                fReadShowHelpHints = ValueObject
            Else
                fReadShowHelpHints = True
            End If

        Catch

            fReadShowHelpHints = True

        End Try

    End Function

    Private Sub WritteShowHelpHints(ByVal show As Boolean)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

        key.SetValue("ShowHelpHints", show)
        key.Close()

    End Sub

    Private Function fReadConnectionTimeout() As Integer

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

            ValueObject = key.GetValue("Connection Timeout")
            key.Close()
            If Not ValueObject Is Nothing Then
                ' The integer was written as a DWORD, so it comes back as an Integer; a missing
                ' value or one that cannot convert gives 50.
                fReadConnectionTimeout = ValueObject
            Else
                fReadConnectionTimeout = 50
            End If

        Catch

            fReadConnectionTimeout = 50

        End Try

    End Function

    Private Sub WritteConnectionTimeout(ByVal period As Integer)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

        key.SetValue("Connection Timeout", period)
        key.Close()

    End Sub

    Private Function fReadPIN() As String

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

            ValueObject = key.GetValue("PIN")
            key.Close()
            ' A missing or empty PIN gives the default 1111.
            If ValueObject <> "" Then
                fReadPIN = ValueObject
            Else
                fReadPIN = "1111"
            End If

        Catch

            fReadPIN = "1111"

        End Try

    End Function

    Private Sub WrittePIN(ByVal pin As String)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

        key.SetValue("PIN", pin)
        key.Close()

    End Sub

    Private Function fReadPINrequest() As Boolean

        Dim key As RegistryKey
        Dim ValueObject As Object

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

            ValueObject = key.GetValue("PINrequest")
            key.Close()
            ' Converts back the True or False text stored by WrittePINrequest; unconvertible text
            ' throws and gives False.
            If Not ValueObject Is Nothing Then
                fReadPINrequest = ValueObject
            Else
                fReadPINrequest = False
            End If

        Catch

            fReadPINrequest = False

        End Try

    End Function

    Private Sub WrittePINrequest(ByVal request As Boolean)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

        key.SetValue("PINrequest", request)
        key.Close()

    End Sub

    Private Function fReadSendingType() As eSendingType
        Dim key As RegistryKey
        Dim ValueObject As Object
        Dim type As eSendingType

        key = Registry.LocalMachine

        Try
            key = key.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

            ValueObject = key.GetValue("Sending type")
            key.Close()
            ' CInt(Nothing) is 0, so a missing value yields SingleFile without reaching the Catch,
            ' while a stored 2 maps to MultiFile; a number outside the enum is accepted and
            ' returned as is.
            type = CInt(ValueObject)
            Return type
        Catch
            Return eSendingType.SingleFile
        End Try
    End Function

    ''' <summary>
    ''' Takes an Integer, so the enum argument is widened and stored as a DWORD number rather than
    ''' as its member name.
    ''' </summary>
    Private Sub WritteSendingType(ByVal type As Integer)

        Dim key As RegistryKey

        key = Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")

        key.SetValue("Sending type", type)
        key.Close()

    End Sub
#End Region

#Region "Properties Setters/Getters"

#Region "Settings Setters/Getters"
    ''' <summary>
    ''' Refreshes only the two folder paths from the registry.
    ''' </summary>
    Public Sub ReReadSettingsValues()

        m_InboxFolderPath = fReadInboxFolderPath()
        m_OutboxFolderPath = fReadOutboxFolderPath()

    End Sub

    ''' <summary>
    ''' Resets the folder fields without writing to the registry, so the next construction or
    ''' ReReadSettingsValues call brings back any stored paths.
    ''' </summary>
    Public Sub SetDefaultSettingsValues()

        m_InboxFolderPath = strAppPath & "\Inbox"
        m_OutboxFolderPath = strAppPath & "\Outbox"

    End Sub
#End Region

#Region "Server Options Setters/Getters"
    ''' <summary>
    ''' Reloads the server options from the registry; ShowHelpHints is read only by the constructor
    ''' and keeps its current field value here.
    ''' </summary>
    Public Sub ReReadServerOptionsValues()

        m_WelcomeFile = fReadWelcomeFile()
        m_QueryLength = fReadQueryLength()
        m_ConnectionTimeout = fReadConnectionTimeout()
        m_PINrequest = fReadPINrequest()
        m_PIN = fReadPIN()
        m_SendingType = fReadSendingType()

    End Sub

    ''' <summary>
    ''' Sets fields only, without touching the registry. The defaults match the fallbacks in the
    ''' read functions.
    ''' </summary>
    Public Sub SetDefaultServerOptionsValues()

        ' ShowHelpHints is the one option this method leaves unchanged.
        m_WelcomeFile = strAppPath & "\DORLALIA.jpg"
        m_QueryLength = TimeSpan.Parse("00:00:16")
        m_ConnectionTimeout = 50
        m_PINrequest = False
        m_PIN = "1111"
        m_SendingType = eSendingType.SingleFile

    End Sub
#End Region

#End Region

    Public Sub New()

        ' Must be set before any read, because every fallback value is built from the startup
        ' path.
        strAppPath = Application.StartupPath

        ' Fields are assigned directly rather than through the properties, so loading does not
        ' write anything back to the registry.
        m_InboxFolderPath = fReadInboxFolderPath()
        m_OutboxFolderPath = fReadOutboxFolderPath()

        m_WelcomeFile = fReadWelcomeFile()
        m_QueryLength = fReadQueryLength()
        m_ShowHelpHints = fReadShowHelpHints()
        m_ConnectionTimeout = fReadConnectionTimeout()
        m_PINrequest = fReadPINrequest()
        m_PIN = fReadPIN()
        m_SendingType = fReadSendingType()

    End Sub

End Class
