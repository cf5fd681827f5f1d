''' <summary>
''' Reads metadata from the assembly that defines frmBluetoothServer, so every value describes that
''' assembly.
''' </summary>
Public Class AssemblyInfo
    Private myType As Type = GetType(frmBluetoothServer)

    ''' <summary>
    ''' Simple name only, without version, culture or public key token; AsmFQName returns the full
    ''' display string with those parts.
    ''' </summary>
    Public ReadOnly Property AsmName() As String
        Get
            Return myType.Assembly.GetName.Name.ToString
        End Get
    End Property


    Public ReadOnly Property AsmFQName() As String
        Get
            Return myType.Assembly.GetName.FullName.ToString
        End Get
    End Property

    Public ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
        End Get
    End Property

    Public ReadOnly Property Copyright() As String
        Get
            Dim aType As Type = GetType(System.Reflection.AssemblyCopyrightAttribute)
            ' Each attribute property needs its attribute declared on the assembly; if it is
            ' absent, attrs is empty and attrs(0) throws.
            Dim attrs() As Object = myType.Assembly.GetCustomAttributes(aType, False)
            Dim reqAttr As System.Reflection.AssemblyCopyrightAttribute = _
                CType(attrs(0), System.Reflection.AssemblyCopyrightAttribute)
            Return reqAttr.Copyright
        End Get
    End Property

    Public ReadOnly Property Company() As String
        Get
            Dim aType As Type = GetType(System.Reflection.AssemblyCompanyAttribute)
            Dim attrs() As Object = myType.Assembly.GetCustomAttributes(aType, False)
            Dim reqAttr As System.Reflection.AssemblyCompanyAttribute = _
                CType(attrs(0), System.Reflection.AssemblyCompanyAttribute)
            Return reqAttr.Company
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Dim aType As Type = GetType(System.Reflection.AssemblyDescriptionAttribute)
            Dim attrs() As Object = myType.Assembly.GetCustomAttributes(aType, False)
            Dim reqAttr As System.Reflection.AssemblyDescriptionAttribute = _
                CType(attrs(0), System.Reflection.AssemblyDescriptionAttribute)
            Return reqAttr.Description
        End Get
    End Property

    Public ReadOnly Property Product() As String
        Get
            Dim aType As Type = GetType(System.Reflection.AssemblyProductAttribute)
            Dim attrs() As Object = myType.Assembly.GetCustomAttributes(aType, False)
            Dim reqAttr As System.Reflection.AssemblyProductAttribute = _
                CType(attrs(0), System.Reflection.AssemblyProductAttribute)
            Return reqAttr.Product
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Dim aType As Type = GetType(System.Reflection.AssemblyTitleAttribute)
            Dim attrs() As Object = myType.Assembly.GetCustomAttributes(aType, False)
            Dim reqAttr As System.Reflection.AssemblyTitleAttribute = _
                CType(attrs(0), System.Reflection.AssemblyTitleAttribute)
            Return reqAttr.Title
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName.Version.ToString
        End Get
    End Property

End Class
