Imports ClasseDSA.Troupeau
Imports ClasseDSA.Outils
Imports ClasseDSA.ClassVaches
Imports ClasseDSA.Vache
Imports ClassText.ClassMsgBox
Imports Microsoft.Win32

''' <summary>
''' Reads identity and attribute values from whichever assembly defines Form1, found through
''' GetType(Form1). Every property queries that assembly again on each call.
''' </summary>
Public Class AssemblyInfo
    Private myType As Type = GetType(Form1)

    Public ReadOnly Property AsmName() As String
        Get
            ' Simple name only, without version, culture or key.
            Return myType.Assembly.GetName().Name.ToString
        End Get
    End Property

    Public ReadOnly Property AsmFQName() As String
        Get
            ' Full display name: the simple name followed by Version, Culture and
            ' PublicKeyToken.
            Return myType.Assembly.GetName().FullName.ToString
        End Get
    End Property

    Public ReadOnly Property CodeBase() As String
        Get
            Return myType.Assembly.CodeBase
        End Get
    End Property

    Public ReadOnly Property Copyright() As String
        Get
            Dim attributeType As Type = GetType(System.Reflection.AssemblyCopyrightAttribute)
            ' Only attributes declared on the assembly itself are returned. The array is empty
            ' when there are none.
            Dim copyrights() As Object = myType.Assembly.GetCustomAttributes(attributeType, False)
            ' Index 0 is read directly, so the assembly must declare
            ' AssemblyCopyrightAttribute. Company, Description, Product and Title below have
            ' the same requirement for their own attribute.
            Dim copyrightAttr As System.Reflection.AssemblyCopyrightAttribute = copyrights(0)
            Return copyrightAttr.Copyright
        End Get
    End Property

    Public ReadOnly Property Company() As String
        Get
            Dim attributeType As Type = GetType(System.Reflection.AssemblyCompanyAttribute)
            Dim companies() As Object = myType.Assembly.GetCustomAttributes(attributeType, False)
            Dim companyAttr As System.Reflection.AssemblyCompanyAttribute = companies(0)
            Return companyAttr.Company
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Dim attributeType As Type = GetType(System.Reflection.AssemblyDescriptionAttribute)
            Dim descriptions() As Object = myType.Assembly.GetCustomAttributes(attributeType, False)
            Dim descriptionAttr As System.Reflection.AssemblyDescriptionAttribute = descriptions(0)
            Return descriptionAttr.Description
        End Get
    End Property

    Public ReadOnly Property Product() As String
        Get
            Dim attributeType As Type = GetType(System.Reflection.AssemblyProductAttribute)
            Dim products() As Object = myType.Assembly.GetCustomAttributes(attributeType, False)
            Dim productAttr As System.Reflection.AssemblyProductAttribute = products(0)
            Return productAttr.Product
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Dim attributeType As Type = GetType(System.Reflection.AssemblyTitleAttribute)
            Dim titles() As Object = myType.Assembly.GetCustomAttributes(attributeType, False)
            Dim titleAttr As System.Reflection.AssemblyTitleAttribute = titles(0)
            Return titleAttr.Title
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return myType.Assembly.GetName().Version.ToString
        End Get
    End Property

End Class
