Option Compare Text
Option Explicit On
Imports System.Reflection

Public Class AssemblyInfo

    Private myType As Type

    Public Sub New()
        Me.myType = GetType(frmBluetoothServer)
    End Sub

    Public ReadOnly Property AsmName() As String
        Get
            Return Me.myType.Assembly.GetName.Name.ToString
        End Get
    End Property

    Public ReadOnly Property AsmFQName() As String
        Get
            Return Me.myType.Assembly.GetName.FullName.ToString
        End Get
    End Property

    Public ReadOnly Property CodeBase() As String
        Get
            Return Me.myType.Assembly.CodeBase
        End Get
    End Property

    Public ReadOnly Property Copyright() As String
        Get
            Dim aType As Type = GetType(AssemblyCopyrightAttribute)
            Dim acAttributes() As Object = Me.myType.Assembly.GetCustomAttributes(aType, False)
            Dim acAttribute As AssemblyCopyrightAttribute = CType(acAttributes(0), AssemblyCopyrightAttribute)
            Return acAttribute.Copyright
        End Get
    End Property

    Public ReadOnly Property Company() As String
        Get
            Dim aType As Type = GetType(AssemblyCompanyAttribute)
            Dim acAttributes() As Object = Me.myType.Assembly.GetCustomAttributes(aType, False)
            Dim acAttribute As AssemblyCompanyAttribute = CType(acAttributes(0), AssemblyCompanyAttribute)
            Return acAttribute.Company
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Dim aType As Type = GetType(AssemblyDescriptionAttribute)
            Dim acAttributes() As Object = Me.myType.Assembly.GetCustomAttributes(aType, False)
            Dim acAttribute As AssemblyDescriptionAttribute = CType(acAttributes(0), AssemblyDescriptionAttribute)
            Return acAttribute.Description
        End Get
    End Property

    Public ReadOnly Property Product() As String
        Get
            Dim aType As Type = GetType(AssemblyProductAttribute)
            Dim acAttributes() As Object = Me.myType.Assembly.GetCustomAttributes(aType, False)
            Dim acAttribute As AssemblyProductAttribute = CType(acAttributes(0), AssemblyProductAttribute)
            Return acAttribute.Product
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Dim aType As Type = GetType(AssemblyTitleAttribute)
            Dim atAttributes() As Object = Me.myType.Assembly.GetCustomAttributes(aType, False)
            Dim atAttribute As AssemblyTitleAttribute = CType(atAttributes(0), AssemblyTitleAttribute)
            Return atAttribute.Title
        End Get
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return Me.myType.Assembly.GetName.Version.ToString
        End Get
    End Property

End Class
