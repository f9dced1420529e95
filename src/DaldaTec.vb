Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net

''' <summary>
''' Keeps per-form settings in an XML file, builds MySQL connection objects, converts strings to
''' Base64 DES ciphertext and back, and tests whether one web request succeeds. F_setting01 loads
''' the whole XML file into a DataSet on every call. It treats each table as a form and each column
''' as a property, reading from or writing to the first row. EncryptText and DecryptText pass the
''' same key to the private pair, so text from one round-trips through the other. The methods share
''' no instance state.
''' </summary>
Public Class DaldaTec
    Public Function F_setting01(ByVal frm_name As String, ByVal frm_property As String, ByVal frm_pro_val As String, ByVal Lsta As Boolean) As String
        Dim savefold As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\NorneMex"
        Dim svf As String
        Dim svfx As String
        Dim xmlx As DataSet
        Dim dbt As DataTable
        Dim qr() As DataRow

        Dim exl01 As Exception
        Dim exl02 As Exception
        If Not Directory.Exists(savefold) Then
            Directory.CreateDirectory(savefold)
        End If
        svf = savefold & "\myconfig.xml"
        svfx = Environment.CurrentDirectory.ToString & "\Myconfig.xml"
        ' On first use, the config file in the working directory is copied into the per-user
        ' folder, so later writes never touch the shipped file.
        If Not File.Exists(svf) Then
            File.Copy(svfx, svf, True)
        End If
        xmlx = New DataSet

        xmlx.ReadXml(svf)

        For Each dbt In xmlx.Tables
            ' Form and property names are matched case-insensitively by lowercasing both sides.
            If LCase(dbt.TableName) = LCase(frm_name) Then
                qr = dbt.Select()
                ' When writing, a missing row or column is silently ignored and nothing is saved.
                ' Control then continues past any later tables and returns an empty string.
                If Lsta = True Then
                    Try
                        qr(0)(LCase(frm_property)) = frm_pro_val
                        xmlx.WriteXml(svf)
                    Catch exl01
                    End Try

                Else
                    Try
                        ' If the table has no rows or lacks the column, the exception is swallowed
                        ' and the caller's frm_pro_val comes back unchanged as a default.
                        frm_pro_val = qr(0)(LCase(frm_property))
                    Catch exl02
                    End Try
                    Return frm_pro_val
                End If

            End If
        Next
        Return ""
    End Function
    Public Function F_con(ByVal strnmsvr As String, ByVal strusrid As String, ByVal strpass As String, ByVal strdb As String) As Object
        Dim Conn As New MySqlConnection
        Conn.ConnectionString = "Persist Security Info=False;server=" & strnmsvr & ";user id=" & strusrid & ";pwd=" & strpass & ";database=" & strdb

        ' The connection is returned unopened and typed as Object, so callers cast and open it.
        Return Conn
    End Function
    Public Function EncryptText(ByVal strText As String) As String
        Return Encrypt(strText, "CHANGEME")
    End Function
    Public Function DecryptText(ByVal strText As String) As String
        Return Decrypt(strText, "CHANGEME")
    End Function
    Private Shared Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim cs As CryptoStream
        Try
            ' Only the key's first 8 characters are used, since DES needs 8 bytes. Any failure
            ' returns the exception message in place of ciphertext.
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream()
            cs = New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' FlushFinalBlock writes the padded last block. For example, 5 input bytes become 8
            ' cipher bytes, which encode to 12 Base64 characters.
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray())
        Catch exd As Exception
            Return exd.Message
        End Try
    End Function
    Private Shared Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray(strText.Length) As Byte
        Dim cs As CryptoStream
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream()
            cs = New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return Encoding.UTF8.GetString(ms.ToArray)
        Catch exd As Exception
            ' Bad Base64, a wrong key and bad padding all yield an empty string, the same result
            ' an empty plaintext gives.
            Return ""
        End Try
    End Function
    Public Function GotInternet() As Boolean
        GotInternet = False
        Try
            Dim objWebReq As HttpWebRequest = WebRequest.Create("http://www.tray-vendor.example")
            ' GetResponse throws for error statuses, so those fall into the catches. Any exception
            ' means no connection.
            Dim objResp As HttpWebResponse = objWebReq.GetResponse
            objWebReq.Abort()
            If objResp.StatusCode = HttpStatusCode.OK Then
                GotInternet = True
            End If

        Catch gotwebex As System.Net.WebException
            GotInternet = False
        Catch gotex As Exception
            GotInternet = False
        End Try
    End Function


End Class
