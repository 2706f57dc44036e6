' Stand-in for the IxreTra web service (salmon-server.php over SOAP, and CheckUser.php): a small
' HTTP server on 127.0.0.1 that keeps users and their profiles in a file.
' Service.exe PORT DATAFILE. Clients reach it as their http_proxy, so a request line may hold the
' whole URL (GET http://www.ixretra.example/WS/CheckUser.php?user=a%40b.c HTTP/1.1).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module Program
    Private s_DataFile As String
    Private s_Users As XElement

    Public Sub Main(ByVal args As String())
        s_DataFile = args(1)
        s_Users = If(File.Exists(s_DataFile), XElement.Load(s_DataFile), New XElement("users"))
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("IxreTra service stand-in on 127.0.0.1:" & args(0))
        While True
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream())
                Catch ex As Exception
                    Console.Error.WriteLine(ex.Message)
                End Try
            End Using
        End While
    End Sub

    Private Function ReadLine(ByVal stream As Stream) As String
        Dim line As New StringBuilder()
        Dim b As Integer = stream.ReadByte()
        While b >= 0 AndAlso b <> 10
            If b <> 13 Then line.Append(ChrW(b))
            b = stream.ReadByte()
        End While
        Return line.ToString()
    End Function

    Private Sub Serve(ByVal stream As NetworkStream)
        Dim requestLine As String() = ReadLine(stream).Split(" "c)
        Dim length As Integer = 0
        Dim header As String = ReadLine(stream)
        While header <> ""
            If header.ToLower().StartsWith("content-length:") Then length = Integer.Parse(header.Substring(15).Trim())
            header = ReadLine(stream)
        End While
        Dim body(length - 1) As Byte
        Dim read As Integer = 0
        While read < length
            read += stream.Read(body, read, length - read)
        End While

        Dim target As String = requestLine(1)
        Dim uri As New Uri(If(target.StartsWith("/"), "http://localhost" & target, target))
        Dim answer As String, contentType As String = "text/xml; charset=utf-8"
        If uri.AbsolutePath.EndsWith("CheckUser.php") Then
            Dim user As String = Uri.UnescapeDataString(uri.Query.TrimStart("?"c).Split("&"c).First(Function(p) p.StartsWith("user=")).Substring(5))
            answer = If(FindUser(user) Is Nothing, "free", "exist")
            contentType = "text/plain"
        Else
            answer = Soap(Encoding.UTF8.GetString(body))
        End If

        Dim data As Byte() = Encoding.UTF8.GetBytes(answer)
        ' A client that goes through a proxy reads Proxy-Connection, not Connection, before it reuses a socket.
        Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: " & contentType & vbCrLf & "Content-Length: " & data.Length & vbCrLf & "Connection: close" & vbCrLf & "Proxy-Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(data, 0, data.Length)
    End Sub

    Private Function FindUser(ByVal name As String) As XElement
        Return s_Users.Elements("user").FirstOrDefault(Function(u) u.@name = name)
    End Function

    ''' <summary>
    ''' SOAP RPC: the body's element names the operation and its children are the arguments.
    ''' </summary>
    Private Function Soap(ByVal request As String) As String
        Dim rpcCall As XElement = XElement.Parse(request).Descendants().First(Function(e) e.Name.LocalName = "Body").Elements().First()
        Dim arg As Func(Of String, String) = Function(n) rpcCall.Elements().First(Function(e) e.Name.LocalName = n).Value
        Dim operation As String = rpcCall.Name.LocalName
        Dim result As String
        Dim user As XElement = FindUser(arg("user"))

        If operation = "AddUser" Then
            If user IsNot Nothing Then
                result = "User already exists"
            Else
                s_Users.Add(<user name=<%= arg("user") %> email=<%= arg("email") %> hash=<%= arg("passHash") %>><%= arg("profile") %></user>)
                result = "ok"
            End If
        ElseIf user Is Nothing OrElse user.@hash <> arg("passHash") Then
            result = "Error: wrong user or password"
        ElseIf operation = "Login" Then
            result = user.Value
        ElseIf operation = "UpdateProfile" Then
            user.Value = arg("newProfile")
            result = "ok"
        ElseIf operation = "UpdateHash" Then
            user.@hash = arg("newHash")
            result = "ok"
        Else
            result = "Error: unknown operation " & operation
        End If
        s_Users.Save(s_DataFile)

        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & _
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:soapenc=""http://schemas.xmlsoap.org/soap/encoding/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"">" & _
            "<soap:Body soap:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/"">" & _
            "<q1:" & operation & "Response xmlns:q1=""uri:Service""><return xsi:type=""xsd:string"">" & System.Security.SecurityElement.Escape(result) & "</return></q1:" & operation & "Response>" & _
            "</soap:Body></soap:Envelope>"
    End Function
End Module
