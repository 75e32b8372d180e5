Option Strict On
Option Explicit On 
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Public Class AboutForm

    Public Sub New()
        MyBase.New()

        '         この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '         InitializeComponent() 呼び出しの後で初期化ロジックを追加します。

    End Sub

    Private Const license_registry As String = "Software\BraviRa\BlastStation\License"
    Private Const registereduser1 As String = "このコピーは次の方にライセンスされています"
    Private Const registereduser2 As String = "様にライセンスされています"
    Private Const unregistered As String = "未登録"

    Private Sub AboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim entryAssemblyObject As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim copyright As System.Reflection.AssemblyCopyrightAttribute
        Dim versionObject As New System.Version
        Dim userString As String
        Dim description As System.Reflection.AssemblyDescriptionAttribute
        Dim product As System.Reflection.AssemblyProductAttribute
        Dim productString As String
        Dim descriptionString As String

        '		バージョン情報の書き込み
        versionObject = entryAssemblyObject.GetName.Version
        Dim versionString As String = Convert.ToString(versionObject)
        Dim verPatern As New Regex("(?<major>\d+)\.(?<minor>\d+)\.\d+\.\d+")
        Dim grVersion As Match = verPatern.Match(versionString)
        versionString = grVersion.Groups("major").Value & "." & grVersion.Groups("minor").Value
        product = CType(System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly, GetType(System.Reflection.AssemblyProductAttribute)), _
                                System.Reflection.AssemblyProductAttribute)
        productString = Convert.ToString(product.Product)
        description = CType(System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly, GetType(System.Reflection.AssemblyDescriptionAttribute)), _
                                System.Reflection.AssemblyDescriptionAttribute)

        descriptionString = Convert.ToString(description.Description)

        lblVersion.Text = productString + " version " + versionString + " " + descriptionString

        '		Copyright情報の書き込み
        copyright = _
               CType(System.Attribute.GetCustomAttribute(System.Reflection.Assembly.GetExecutingAssembly, GetType(System.Reflection.AssemblyCopyrightAttribute)), _
                                    System.Reflection.AssemblyCopyrightAttribute)

        Dim copyrightString As String = Convert.ToString(copyright.Copyright)
        lblCopyright.Text = copyrightString

        '	    ユーザー情報の書き込み
        Dim reg As RegistryKey = Registry.CurrentUser.OpenSubKey(license_registry, False)
        If Not reg Is Nothing Then
            userString = CType(reg.GetValue("User", ""), String)
            reg.Close()
            If Not (userString = "") Then
                lblUser.Text = userString
            End If
        End If
    End Sub


End Class
