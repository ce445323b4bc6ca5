' Keeps application settings as XML in a per-user .cfg file under local application data, and
' seeds it from Default.cfg beside the executable when that file does not exist yet. Values are
' attributes on key elements, grouped under category elements inside a "config" element. The
' Catagory property selects the category that later reads and writes use, so callers set it before
' calling GetValue or AddValue. Every change sets a dirty flag. Save writes the document back only
' when that flag is set, and AbandonChanges reloads the last saved file. Lookups made through
' GetCatagory create a missing category, which also marks the document dirty.
Imports System.Xml
Imports System.IO
Public Class Settings
    ''' <summary>
    ''' Single shared instance, created on the first call to GetManager.
    ''' </summary>
    Private Shared asm As Settings
    Private xml As XmlDocument
    Private configFileName As String = String.Empty
    Private defaultCFG As String = String.Empty
    Private appSettingsElement As XmlElement
    ''' <summary>
    ''' Current category name, defaulting to "AppSettings" (constant C).
    ''' </summary>
    Private Cat As String = C

    ''' <summary>
    ''' Set by every mutation and by seeding from Default.cfg, and cleared by Save and
    ''' AbandonChanges.
    ''' </summary>
    Private dirty As Boolean = False
    ''' <summary>
    ''' Reads attribute aVal of child element aKey in the current category, creating the category if
    ''' it is missing. Returns an empty string when the attribute is absent and Nothing when the key
    ''' element is absent.
    ''' </summary>
    Public Function GetValue(ByVal aKey As String, ByVal aVal As String) As String

        Dim GetV As String
        Dim cate As XmlElement
        cate = Me.GetCatagory()
        cate = cate.SelectSingleNode(aKey)

        If Not cate Is Nothing Then
            GetV = cate.GetAttribute(aVal)
        Else
            
        End If
        Return GetV
    End Function

    ''' <summary>
    ''' Reads an attribute stored directly on the current category element, such as the alarm
    ''' "count". Unlike GetValue, it never creates the category.
    ''' </summary>
    Public Function GetCatValue(ByVal aVal As String) As String

        Dim GetV As String

        Dim cate As XmlElement
        cate = appSettingsElement.SelectSingleNode(Cat)

        If Not cate Is Nothing Then
            GetV = cate.GetAttribute(aVal)
        Else

        End If
        Return GetV
    End Function
    Public Property Catagory() As String
        Get
            Return Cat
        End Get

        Set(ByVal Value As String)

            ' An empty name falls back to the default category, so the category name is never
            ' empty.
            If Value = "" Then Value = C
            Cat = Value
        End Set

    End Property
    Public ReadOnly Property ConfigFile() As String
        Get
            Return Me.configFileName
        End Get
    End Property
    ''' <summary>
    ''' Lazily creates the singleton, so the first caller triggers the file load in the constructor.
    ''' </summary>
    Public Shared Function GetManager() As Settings

        If Settings.asm Is Nothing Then
            Settings.asm = New Settings

            Return Settings.asm
        Else
            Return Settings.asm

        End If
    End Function
    Private Sub New()
       

        ' Derives the file name from the executable: for example, C:\Apps\webtimer.exe becomes
        ' webtimer.cfg and then LocalApplicationData\webtimer.cfg. Removing the last 4 characters
        ' assumes a three-letter extension.
        configFileName = System.Windows.Forms.Application.ExecutablePath
        configFileName = configFileName.Remove(configFileName.Length - 4, 4) & ".cfg"
        configFileName = configFileName.Remove(0, configFileName.LastIndexOf(System.IO.Path.DirectorySeparatorChar) + 1)
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        If path.EndsWith("\") Then path.Remove(path.Length - 1, 1)
        configFileName = path & "\" & configFileName


        If File.Exists(configFileName) Then
            'if file exists, load it
            Try
                ' XmlResolver is set to Nothing so loading never fetches external entities or
                ' DTDs.
                xml = New XmlDocument
                xml.XmlResolver = Nothing
                xml.Load(configFileName)
                ' Selects the root element named "config", and creates one if it is absent so
                ' later category lookups have a parent.
                appSettingsElement = xml.SelectSingleNode("config")
                If appSettingsElement Is Nothing Then
                    appSettingsElement = xml.CreateElement("config")
                    xml.DocumentElement.AppendChild(appSettingsElement)
                End If

            Catch e As Exception
                ' The End statement terminates the whole process, so a bad config file stops the
                ' application at startup.
                MsgBox("Unable to load configurations file" & Chr(13) & e.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
                End
            End Try
        Else
            Dim p1 As Integer
            Dim p2 As Integer
            ' Swaps the executable name for Default.cfg in the same directory.
            defaultCFG = System.Windows.Forms.Application.ExecutablePath
            p1 = defaultCFG.LastIndexOf(System.IO.Path.DirectorySeparatorChar) + 1
            p2 = defaultCFG.Length
            defaultCFG = defaultCFG.Remove(p1, p2 - p1) & "Default.cfg"
            If File.Exists(defaultCFG) Then

                Try
                    xml = New XmlDocument
                    xml.XmlResolver = Nothing
                    xml.Load(defaultCFG)
                    appSettingsElement = xml.SelectSingleNode("config")
                    If appSettingsElement Is Nothing Then
                        appSettingsElement = xml.CreateElement("config")
                        xml.DocumentElement.AppendChild(appSettingsElement)
                    End If
                    ' The document is marked dirty so the first Save copies the defaults to the
                    ' per-user path instead of the default file.
                    dirty = True
                Catch e As Exception
                    MsgBox("Unable to load configurations file" & Chr(13) & e.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
                    End
                End Try
            Else
                MsgBox("This application (" & System.Windows.Forms.Application.ExecutablePath & " has no default configuration file.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
                End
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks only for a direct child of "config" named after the current category.
    ''' </summary>
    Private ReadOnly Property CatExists() As Boolean
        Get
            Dim catElement As XmlElement = appSettingsElement.SelectSingleNode(Cat)
            If catElement Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    ''' <summary>
    ''' Goes through GetCatagory, so checking for a key can create a missing category.
    ''' </summary>
    Private ReadOnly Property KeyExists(ByVal aKey As String) As Boolean
        Get
            Dim catElement As XmlElement = GetCatagory()
            Dim keyElement As XmlElement = catElement.SelectSingleNode(aKey)
            If keyElement Is Nothing Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    Private ReadOnly Property ValueExists(ByVal aKey As String, ByVal aVal As String, ByVal aValue As String) As Boolean

        Get
            If Me.GetValue(aKey, aVal) = aValue Then Return True Else Return False
        End Get
    End Property
    Private ReadOnly Property CatValueExists(ByVal aVal As String, ByVal aValue As String) As Boolean
        Get
            If GetCatValue(aVal) = aValue Then Return True Else Return False
        End Get
    End Property
    ''' <summary>
    ''' Sets attribute aVal on key aKey in the current category, creating the category and key as
    ''' needed. It skips the write, and leaves the document clean, when the stored value already
    ''' equals newValue. Stored values are trimmed.
    ''' </summary>
    Public Sub AddValue(ByVal aKey As String, ByVal aVal As String, ByVal newValue As String)
        If CatExists = True Then
            If Me.KeyExists(aKey) = True Then
                Dim keyElement As XmlElement = Me.GetElement(aKey)
                If Me.ValueExists(aKey, aVal, newValue) = True Then Exit Sub
                keyElement.SetAttribute(aVal, newValue.Trim)
                dirty = True
            Else
                Me.CreateElement(aKey, aVal, newValue.Trim)
            End If
        Else
            Me.CreateCatagory()
            Me.CreateElement(aKey, aVal, newValue.Trim)
        End If
    End Sub
    ''' <summary>
    ''' Same as AddValue but for an attribute on the category element itself. In the create branch,
    ''' the document is marked dirty by CreateCatagory.
    ''' </summary>
    Public Sub AddCatValue(ByVal aVal As String, ByVal newValue As String)
        If CatExists = True Then

            Dim catElement As XmlElement = Me.GetCatagory()

            If Me.CatValueExists(aVal, newValue) = True Then Exit Sub

            catElement.SetAttribute(aVal, newValue.Trim)
            dirty = True
        Else
            Dim catElement As XmlElement = Me.CreateCatagory()
            catElement.SetAttribute(aVal, newValue.Trim)

        End If
    End Sub

    ''' <summary>
    ''' Removes the whole key element with all its attributes. A missing key is ignored.
    ''' </summary>
    Public Sub RemoveKey(ByVal aKey As String)
        Dim keyElement As XmlElement = Me.GetElement(aKey)
        If Not keyElement Is Nothing Then
            keyElement.ParentNode.RemoveChild(keyElement)
            dirty = True
        End If
    End Sub
    ''' <summary>
    ''' Removes the current category element together with every key under it.
    ''' </summary>
    Public Sub RemoveCat()
        Dim catElement As XmlElement = Me.GetCatagory()
        If Not catElement Is Nothing Then
            catElement.ParentNode.RemoveChild(catElement)
            dirty = True
        End If
    End Sub
    Public Sub RemoveValue(ByVal aKey As String, ByVal aVal As String, ByVal aValue As Object)
        Dim keyElement As XmlElement = Me.GetElement(aKey)
        If Not keyElement Is Nothing Then
            keyElement.RemoveAttribute(aVal)
            dirty = True
        End If
    End Sub
    ''' <summary>
    ''' Writes only to the per-user path, never back to Default.cfg.
    ''' </summary>
    Public Sub Save()
        'commit changes
        Try
            If dirty Then
                xml.Save(configFileName)
                dirty = False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Public ReadOnly Property HasPendingChanges() As Boolean
        Get
            Return dirty
        End Get
    End Property
    ''' <summary>
    ''' The current document is replaced only after the load succeeds, so on failure the in-memory
    ''' settings stay as they were. If nothing has been saved to the per-user path yet, the load
    ''' throws.
    ''' </summary>
    Public Sub AbandonChanges()
        'reloads last saved version
        Dim x As New XmlDocument
        x.XmlResolver = Nothing
        Try
            x.Load(configFileName)
        Catch ex As Exception
            Throw ex
        End Try
        xml = x
        appSettingsElement = xml.SelectSingleNode("config")
        dirty = False
    End Sub
    ''' <summary>
    ''' Assumes the current category element exists; AddValue creates it first when needed.
    ''' </summary>
    Private Function CreateElement(ByVal aKey As String, ByVal aVal As String, ByVal sVal As String) As XmlElement
        Dim newElement As XmlElement
        Dim catElement As XmlElement
        catElement = appSettingsElement.SelectSingleNode(Cat)
        newElement = xml.CreateElement(aKey)
        newElement.SetAttribute(aVal, sVal)
        catElement.AppendChild(newElement)
        dirty = True
        Return newElement
    End Function
    Private Function CreateCatagory() As XmlElement
        Dim catElement As XmlElement
        catElement = xml.CreateElement(Cat)
        xml.DocumentElement.AppendChild(catElement)
        appSettingsElement.AppendChild(catElement)
        dirty = True
        Return catElement
    End Function
    ''' <summary>
    ''' Always returns an element, creating the category on demand.
    ''' </summary>
    Private Function GetCatagory() As XmlElement
        If Cat = "" Then Cat = C
        If Me.CatExists = True Then
            Return appSettingsElement.SelectSingleNode(Cat)
        Else
            Me.CreateCatagory()
            Return appSettingsElement.SelectSingleNode(Cat)
        End If
    End Function
    ''' <summary>
    ''' Does not create anything and returns Nothing for a missing key, but requires the current
    ''' category to exist.
    ''' </summary>
    Private Function GetElement(ByVal aKey As String) As XmlElement
        Dim catElement As XmlElement
        catElement = appSettingsElement.SelectSingleNode(Cat)
        Return catElement.SelectSingleNode(aKey)
    End Function
    Private Const C As String = "AppSettings" 'default catagory value
End Class
