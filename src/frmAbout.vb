Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' The program's assembly information, the registered user and licence, and the credits.
''' </summary>
Public Class frmAbout

    ''' <summary>
    ''' Filled by About_Language from the language file; entry 11 is the caption shown when no user
    ''' name is set.
    ''' </summary>
    Public strLanguage_About() As String

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        About_Language(Me)
        frmSkin(Me)
        ' The captions come from the language file; each value follows its caption.
        With My.Application.Info
            lblTitle.Text &= " " & .Title
            lblProductName.Text &= " " & .ProductName
            lblVersion.Text &= " " & .Version.ToString
            lblCompanyName.Text &= " " & .CompanyName
            lblCopyright.Text &= " " & .Copyright
            lblTrademark.Text &= " " & .Trademark
            lblAssemblyName.Text &= " " & .AssemblyName
            lblDirectoryPath.Text &= " " & .DirectoryPath
            ' WorkingSet64 / 1024 yields a Double, and {0:n0} rounds it to whole kilobytes with
            ' group separators: 52,428,800 bytes shows as "51,200 KB".
            lblWorkingSet.Text &= " " & String.Format("{0:n0} KB", Process.GetCurrentProcess.WorkingSet64 / 1024)
        End With
        Using Sha As SHA256 = SHA256.Create
            ' The whole assembly file is read into memory and hashed; BitConverter joins the bytes
            ' as "-"-separated hex pairs, so removing the dashes leaves 64 uppercase hex
            ' characters.
            lblHash.Text &= " " & BitConverter.ToString(Sha.ComputeHash(File.ReadAllBytes(GetType(frmAbout).Assembly.Location))).Replace("-", "")
        End Using
        ' An empty UserName shows language entry 11 instead.
        lblUser.Text &= " " & If(UserName = "", strLanguage_About(11), UserName)
        lblLicense.Text &= " " & EditionsNames(EditionNum)
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
