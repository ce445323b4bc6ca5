''' <summary>
''' Every property reads the assembly afresh on each call; nothing is cached between calls.
''' </summary>
Public Class AppInfo

#Region "Assembly Attribute Accessors"

    ''' <summary>
    ''' Declared without a type, so this and the other properties here return Object.
    ''' </summary>
    Public ReadOnly Property ProjectDescription()
        Get
            ' This reads the assembly that contains this class, not the caller's. That assembly
            ' must carry the attribute, or aca stays Nothing before Description is read.
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Dim aca As System.Reflection.AssemblyDescriptionAttribute
            ' Attribute.GetCustomAttribute returns Attribute, so this assignment is an implicit
            ' narrowing conversion; it compiles only with Option Strict Off.
            aca = Attribute.GetCustomAttribute(ass, GetType(System.Reflection.AssemblyDescriptionAttribute))
            Return aca.Description
        End Get
    End Property

    Public ReadOnly Property Copyright()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Dim aca As System.Reflection.AssemblyCopyrightAttribute
            aca = Attribute.GetCustomAttribute(ass, GetType(System.Reflection.AssemblyCopyrightAttribute))
            Return aca.Copyright
        End Get
    End Property

    ''' <summary>
    ''' Needs AssemblyCompanyAttribute on the executing assembly, for the same reason as
    ''' ProjectDescription.
    ''' </summary>
    Public ReadOnly Property Company()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Dim aca As System.Reflection.AssemblyCompanyAttribute
            aca = Attribute.GetCustomAttribute(ass, GetType(System.Reflection.AssemblyCompanyAttribute))
            Return aca.Company
        End Get
    End Property

    ''' <summary>
    ''' Needs AssemblyTitleAttribute on the executing assembly; the text comes from the attribute,
    ''' not from the file name.
    ''' </summary>
    Public ReadOnly Property Title()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Dim aca As System.Reflection.AssemblyTitleAttribute
            aca = Attribute.GetCustomAttribute(ass, GetType(System.Reflection.AssemblyTitleAttribute))
            Return aca.Title
        End Get
    End Property

    ''' <summary>
    ''' Needs AssemblyTrademarkAttribute on the executing assembly, as with the other accessors in
    ''' this region.
    ''' </summary>
    Public ReadOnly Property Trademark()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Dim aca As System.Reflection.AssemblyTrademarkAttribute
            aca = Attribute.GetCustomAttribute(ass, GetType(System.Reflection.AssemblyTrademarkAttribute))
            Return aca.Trademark
        End Get
    End Property

#End Region

#Region "Assembly Version Accessors"

    ''' <summary>
    ''' The Integer from Version.Major is boxed, because the property returns Object.
    ''' </summary>
    Public ReadOnly Property VersionMajor()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Return ass.GetName.Version.Major
        End Get
    End Property

    Public ReadOnly Property VersionMinor()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Return ass.GetName.Version.Minor
        End Get
    End Property

    ''' <summary>
    ''' The value comes from the assembly's identity version, not from the file version attribute.
    ''' </summary>
    Public ReadOnly Property VersionBuild()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Return ass.GetName.Version.Build
        End Get
    End Property

    Public ReadOnly Property VersionRevision()
        Get
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            Return ass.GetName.Version.Revision
        End Get
    End Property

    Public ReadOnly Property Version()
        Get
            ' Each GetName call below builds a new AssemblyName, so the version is read four
            ' times.
            Dim ass = System.Reflection.Assembly.GetExecutingAssembly
            ' The Integer component becomes a String through an implicit conversion.
            Dim major As String = ass.GetName.Version.Major
            Dim minor As String = ass.GetName.Version.Minor
            Dim build As String = ass.GetName.Version.Build
            Dim revision As String = ass.GetName.Version.Revision
            Return major & "." & minor & "." & build & "." & revision
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The class does not declare Implements IDisposable, so this is an ordinary method that
    ''' callers must invoke by name.
    ''' </summary>
    Public Sub Dispose()
        ' Releases nothing; it only tells the garbage collector not to run a finalizer for this
        ' instance.
        GC.SuppressFinalize(Me)
    End Sub

End Class
