' Keeps the application's configuration as public fields with built-in defaults, which the
' constructor overwrites from settings.xml in the startup folder. Load reads the file into a
' DataSet and takes each value by element name from the first row of its first table. The names
' Save writes must therefore match the names Load looks up. Save rebuilds the whole file from the
' current fields as one root element with one child per setting. The product key goes through
' KeyCrypt on its way to and from disk, while the connection string is kept in its stored form and
' converted only by its property.
Imports System.Xml
Public Class C_Settings

    ''' <summary>
    ''' Load and Save both use this path, and nothing reassigns it, so the file always sits beside
    ''' the executable.
    ''' </summary>
    Private xmlFile As String = Application.StartupPath & "\settings.xml"

    ' *** Company details *** '
    Public ProductKey As String = 0
    Public CompanyName As String = "My Company"
    Public CompanyTelephone As String = "012 555-5555"
    Public CompanyAddress As String = "My Company" & vbCrLf & "Address"
    Public CompanyLogo As String = String.Empty
    Public VATNumber As String = String.Empty
    Public InvoiceFormat As Integer = 1
    Public InvoicePadding As Integer = 4

    ' *** Emailing *** '
    Public MyEmailAddress As String = "me@somewhere.co.za"
    Public SMTPHost As String = "0.0.0.0"
    Public SMTPUsername As String = ""
    Public SMTPPassword As String = ""
    Public SMTPPort As Integer = 25
    ''' <summary>
    ''' Kept on disk as the enum's number: Save writes TLS as "1", and Load turns "1" back into TLS
    ''' through implicit conversion.
    ''' </summary>
    Public SMTPSecurity As SMTPSecurityEnum = SMTPSecurityEnum.None
    Public MessagesPerHour As Integer = 400
    Public User As String = "User"

    ' *** General *** '
    Public CountryCode As String = "+27"
    Public PhoneComport As Integer = 40
    Public PhonePin As String = ""
    Public DeleteOption As DeletePolicyEnum = DeletePolicyEnum.Never
    Public MyMobileUser As String = ""
    Public MyMobilePassword As String = ""
    Public LastMessageRead As Integer = 0
    Public SMSTransport As C_Messaging.SMSTransportEnum = C_Messaging.SMSTransportEnum.MyMobile
    Public ProxyURL As String = String.Empty
    Public ProxyPort As Integer = 0

    ' *** Default page layout *** '
    Public DefaultLayout As String = ""
    ''' <summary>
    ''' These four layout values start at -1 and are loaded by plain implicit conversion. Text in
    ''' the file that is not a number therefore makes Load stop at that value and leaves every later
    ''' field at its default.
    ''' </summary>
    Public Left As Integer = -1
    Public Top As Integer = -1
    Public Height As Integer = -1
    Public Width As Integer = -1


    ''' <summary>
    ''' Backing values for User1 to User12. Load and Save use these underscore names, not the
    ''' property names, as XML element names, and they store the raw value rather than the label the
    ''' property substitutes for an empty one.
    ''' </summary>
    Private _User1 As String = "User field 1"
    Private _User2 As String = "User field 2"
    Private _User3 As String = "User field 3"
    Private _User4 As String = "User field 4"
    Private _User5 As String = "User field 5"
    Private _User6 As String = "User field 6"
    Private _User7 As String = "User field 7"
    Private _User8 As String = "User field 8"
    Private _User9 As String = "User field 9"
    Private _User10 As String = "User field 10"
    Private _User11 As String = "User field 11"
    Private _User12 As String = "User field 12"

    ''' <summary>
    ''' Stored as its number (0, 1 or 2). Load casts the value with CInt and does not check the
    ''' range, so a stored 5 is kept as 5.
    ''' </summary>
    Public Enum DeletePolicyEnum
        Never = 0
        Always = 1
        Ask = 2
    End Enum

    Public Enum SMTPSecurityEnum
        None = 0
        TLS = 1
        SSL = 2
    End Enum


    ''' <summary>
    ''' Holds the connection string as stored, which is C_Crypto output when it was set through
    ''' ConnectionString. Load copies the file text in and Save writes it out unchanged, so only the
    ''' property converts it.
    ''' </summary>
    Private _ConnectionString As String = "Server=localhost\SQLEXPRESS;database=FendaLia;Trusted_Connection=true;Persist Security Info=False"
    ''' <summary>
    ''' Each get decrypts and each set encrypts with a fresh C_Crypto, so callers read and supply
    ''' the plain value.
    ''' </summary>
    Public Property ConnectionString As String
        Get
            Dim crypt As New C_Crypto
            Return crypt.Decrypt(_ConnectionString)
        End Get
        Set(value As String)
            Dim crypt As New C_Crypto
            _ConnectionString = crypt.Encrypt(value)
        End Set
    End Property

    ''' <summary>
    ''' The getter shows "User defined field 1" when the backing value is empty, and User2 to User12
    ''' follow the same pattern. VB's = treats Nothing as equal to String.Empty, so a Nothing value
    ''' also gets the label. An unchanged field shows its initializer "User field 1", not the label.
    ''' </summary>
    Public Property User1 As String
        Get
            If _User1 = String.Empty Then Return "User defined field 1"
            Return _User1
        End Get
        Set(value As String)
            _User1 = value
        End Set
    End Property
    Public Property User2 As String
        Get
            If _User2 = String.Empty Then Return "User defined field 2"
            Return _User2
        End Get
        Set(value As String)
            _User2 = value
        End Set
    End Property
    Public Property User3 As String
        Get
            If _User3 = String.Empty Then Return "User defined field 3"
            Return _User3
        End Get
        Set(value As String)
            _User3 = value
        End Set
    End Property
    Public Property User4 As String
        Get
            If _User4 = String.Empty Then Return "User defined field 4"
            Return _User4
        End Get
        Set(value As String)
            _User4 = value
        End Set
    End Property
    Public Property User5 As String
        Get
            If _User5 = String.Empty Then Return "User defined field 5"
            Return _User5
        End Get
        Set(value As String)
            _User5 = value
        End Set
    End Property
    Public Property User6 As String
        Get
            If _User6 = String.Empty Then Return "User defined field 6"
            Return _User6
        End Get
        Set(value As String)
            _User6 = value
        End Set
    End Property
    Public Property User7 As String
        Get
            If _User7 = String.Empty Then Return "User defined field 7"
            Return _User7
        End Get
        Set(value As String)
            _User7 = value
        End Set
    End Property
    Public Property User8 As String
        Get
            If _User8 = String.Empty Then Return "User defined field 8"
            Return _User8
        End Get
        Set(value As String)
            _User8 = value
        End Set
    End Property
    Public Property User9 As String
        Get
            If _User9 = String.Empty Then Return "User defined field 9"
            Return _User9
        End Get
        Set(value As String)
            _User9 = value
        End Set
    End Property
    Public Property User10 As String
        Get
            If _User10 = String.Empty Then Return "User defined field 10"
            Return _User10
        End Get
        Set(value As String)
            _User10 = value
        End Set
    End Property
    Public Property User11 As String
        Get
            If _User11 = String.Empty Then Return "User defined field 11"
            Return _User11
        End Get
        Set(value As String)
            _User11 = value
        End Set
    End Property
    Public Property User12 As String
        Get
            If _User12 = String.Empty Then Return "User defined field 12"
            Return _User12
        End Get
        Set(value As String)
            _User12 = value
        End Set
    End Property

    ''' <summary>
    ''' Field initializers run before this body, so every setting already holds its default when
    ''' Load starts replacing values from the file.
    ''' </summary>
    Public Sub New()
        Load()
    End Sub

    ''' <summary>
    ''' Assigns fields one at a time, so an exception stops at the failing value: fields set before
    ''' it keep file values and the rest keep defaults. For example, in a file with no ProxyUrl
    ''' element, everything through SMTPSecurity loads, then dr("ProxyUrl") throws for the missing
    ''' column. The proxy, message rate and company fields then stay at their defaults.
    ''' </summary>
    Private Sub Load()
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim dr As DataRow

        Try
            ' ReadXml throws when the file is missing, which reaches the outer catch and leaves
            ' every default in place.
            ds.ReadXml(xmlFile)
            dt = ds.Tables(0)

            ' Only the first row is used, and a table with no rows throws here.
            dr = dt.Rows(0)
            _ConnectionString = dr("ConnectionString")
            MyEmailAddress = dr("MyEmailAddress")
            SMTPHost = dr("SMTPHost")
            SMTPUsername = dr("SMTPUsername")
            SMTPPassword = dr("SMTPPassword")
            User = dr("User")
            CountryCode = dr("CountryCode")
            ' CInt throws on text that is not a number, while the Val-parsed fields turn such text
            ' into 0. A bad PhoneComport therefore stops Load, but a bad SMTPPort does not.
            PhoneComport = CInt(dr("PhoneComport"))
            PhonePin = dr("PhonePin")
            DeleteOption = CInt(dr("DeleteOption"))
            MyMobileUser = dr("MyMobileUser")
            MyMobilePassword = dr("MyMobilePassword")
            ' Val returns a Double taken from the leading numeric part, which is narrowed to
            ' Integer on assignment: "12abc" gives 12, and "12.6" gives 12.6, rounded to 13.
            LastMessageRead = Val(dr("LastMessageRead"))
            ' The file holds the enum's number as text, and implicit conversion turns it back into
            ' the enum value.
            SMSTransport = dr("SMSTransport")
            DefaultLayout = dr("DefaultLayout")
            Left = dr("Left")
            Top = dr("Top")
            Height = dr("Height")
            Width = dr("Width")
            _User1 = dr("_User1")
            _User2 = dr("_User2")
            _User3 = dr("_User3")
            _User4 = dr("_User4")
            _User5 = dr("_User5")
            _User6 = dr("_User6")
            _User7 = dr("_User7")
            _User8 = dr("_User8")
            _User9 = dr("_User9")
            _User10 = dr("_User10")
            _User11 = dr("_User11")
            _User12 = dr("_User12")
            SMTPPort = Val(dr("SMTPPort"))
            SMTPSecurity = dr("SMTPSecurity")
            ProxyURL = dr("ProxyUrl")
            ProxyPort = Val(dr("ProxyPort"))
            MessagesPerHour = Val(dr("MessagesPerHour"))

            CompanyName = dr("CompanyName")
            CompanyTelephone = dr("CompanyTelephone")
            CompanyAddress = dr("CompanyAddress")
            CompanyLogo = dr("CompanyLogo")
            VATNumber = dr("VATNumber")
            InvoiceFormat = dr("InvoiceFormat")
            InvoicePadding = dr("InvoicePadding")
            ' Has its own Try so a key that fails to decode shows its own notice instead of the
            ' general one. ProductKey then keeps its earlier value, the String "0" converted from
            ' its Integer initializer when the file had not set it.
            Try
                ProductKey = KeyCrypt(dr("ProductKey"), False)
            Catch IKex As Exception
                MessageBox.Show("Invalid product key - please re-register", _
                     "Settings", _
                     MessageBoxButtons.OK, _
                      MessageBoxIcon.Information)
            End Try

        Catch ex As Exception
            ' The raw exception text is shown first, then the general notice that defaults are in
            ' use.
            MsgBox(ex.Message)
            MessageBox.Show("Unable to load settings - using defaults", _
                 "Settings", _
                 MessageBoxButtons.OK, _
                  MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every setting into a new document and saves it over settings.xml. The element order
    ''' does not matter to Load, which looks values up by name.
    ''' </summary>
    Friend Sub Save()
        Try
            Dim xmlDocument As XmlDocument
            Dim xmlComment As XmlComment
            Dim xmlRoot As XmlElement
            Dim xmlElement As XmlElement

            ' File.Delete does not throw when the file is absent, so a first save proceeds.
            System.IO.File.Delete(xmlFile)
            xmlDocument = New XmlDocument


            With xmlDocument
                'add root element
                xmlRoot = .CreateElement("FendaLia")
                ' On a new document DocumentElement is Nothing, and InsertAfter with a Nothing
                ' reference node inserts at the start. This makes xmlRoot the document element.
                .InsertAfter(xmlRoot, .DocumentElement)
                'add xml comment
                xmlComment = .CreateComment("FendaLia Settings")
                ' Now that xmlRoot is the document element, this places the comment ahead of it at
                ' the top of the file.
                .InsertBefore(xmlComment, .DocumentElement)

                xmlElement = .CreateElement("ProductKey")
                ' KeyCrypt with True encodes, mirroring Load's decode with False. An exception
                ' here goes to Save's catch, and the document is not saved.
                xmlElement.InnerText = KeyCrypt(ProductKey, True)
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("CompanyName")
                xmlElement.InnerText = CompanyName
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("CompanyTelephone")
                xmlElement.InnerText = CompanyTelephone
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("CompanyAddress")
                xmlElement.InnerText = CompanyAddress
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("CompanyLogo")
                xmlElement.InnerText = CompanyLogo
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("VATNumber")
                xmlElement.InnerText = VATNumber
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("InvoiceFormat")
                ' Numeric fields become text through implicit conversion, so InvoiceFormat 1 is
                ' written as "1", and Load converts it back on assignment.
                xmlElement.InnerText = InvoiceFormat
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("InvoicePadding")
                xmlElement.InnerText = InvoicePadding
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("ConnectionString")
                ' Writes the stored form from the field, not the decrypted property value, so Load
                ' can copy it back unchanged.
                xmlElement.InnerText = _ConnectionString
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("MyEmailAddress")
                xmlElement.InnerText = MyEmailAddress
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("SMTPHost")
                xmlElement.InnerText = SMTPHost
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("SMTPUsername")
                xmlElement.InnerText = SMTPUsername
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("SMTPPassword")
                xmlElement.InnerText = SMTPPassword
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("SMTPPort")
                xmlElement.InnerText = SMTPPort
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("SMTPSecurity")
                ' Enums are written as their numbers, so SSL becomes "2".
                xmlElement.InnerText = SMTPSecurity
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("User")
                xmlElement.InnerText = User
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("CountryCode")
                xmlElement.InnerText = CountryCode
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("PhoneComport")
                xmlElement.InnerText = PhoneComport
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("PhonePin")
                xmlElement.InnerText = PhonePin
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("DeleteOption")
                xmlElement.InnerText = DeleteOption
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("MyMobileUser")
                xmlElement.InnerText = MyMobileUser
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("MyMobilePassword")
                xmlElement.InnerText = MyMobilePassword
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("LastMessageRead")
                xmlElement.InnerText = LastMessageRead
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("SMSTransport")
                xmlElement.InnerText = SMSTransport
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("DefaultLayout")
                xmlElement.InnerText = DefaultLayout
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("Left")
                xmlElement.InnerText = Left
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("Top")
                xmlElement.InnerText = Top
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("Height")
                xmlElement.InnerText = Height
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("Width")
                xmlElement.InnerText = Width
                xmlRoot.AppendChild(xmlElement)

                ' Written from the backing field, so an empty value stays empty in the file
                ' instead of being saved as the "User defined field 1" label.
                xmlElement = .CreateElement("_User1")
                xmlElement.InnerText = _User1
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User2")
                xmlElement.InnerText = _User2
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User3")
                xmlElement.InnerText = _User3
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User4")
                xmlElement.InnerText = _User4
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User5")
                xmlElement.InnerText = _User5
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User6")
                xmlElement.InnerText = _User6
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User7")
                xmlElement.InnerText = _User7
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User8")
                xmlElement.InnerText = _User8
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User9")
                xmlElement.InnerText = _User9
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User10")
                xmlElement.InnerText = _User10
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User11")
                xmlElement.InnerText = _User11
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("_User12")
                xmlElement.InnerText = _User12
                xmlRoot.AppendChild(xmlElement)

                ' The element name "ProxyUrl" has to match the key Load reads, not the field name
                ' ProxyURL.
                xmlElement = .CreateElement("ProxyUrl")
                xmlElement.InnerText = ProxyURL
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("ProxyPort")
                xmlElement.InnerText = ProxyPort
                xmlRoot.AppendChild(xmlElement)

                xmlElement = .CreateElement("MessagesPerHour")
                xmlElement.InnerText = MessagesPerHour
                xmlRoot.AppendChild(xmlElement)


                .Save(xmlFile)
            End With
        Catch ex As Exception
            ' Errors are shown as a warning and not rethrown, so a caller cannot tell from the
            ' call whether the file was written.
            MessageBox.Show(ex.Message, _
                 "Save Settings", _
                 MessageBoxButtons.OK, _
                  MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new C_Crypto per call: Encode True encrypts and False decrypts. Any exception from
    ''' C_Crypto passes to the caller, which in Load is the inner catch around the product key.
    ''' </summary>
    Public Function KeyCrypt(Text As String, Encode As Boolean) As String
        Dim Crypt As New C_Crypto
        If Encode Then
            Return Crypt.Encrypt(Text)
        Else
            Return Crypt.Decrypt(Text)
        End If
    End Function

End Class
