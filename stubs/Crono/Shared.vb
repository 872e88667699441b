' Stand-in for the maker's Crono.Shared library: what the site calls of it, doing the real work.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace [Shared]

    Public Class Processes
        ''' <summary>The id of the file system that holds the drive (or path) given, as `stat -f` prints it.</summary>
        Public Shared Function GetVolumeSerialNumber(Drive As Char) As String
            Using p = Process.Start(New ProcessStartInfo("stat", $"-f -c %i ""{Drive}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim Serial = p.StandardOutput.ReadToEnd().Trim()
                p.WaitForExit()
                Return Serial
            End Using
        End Function
    End Class

    ''' <summary>AES keyed by the key text; the same input always gives the same Base64 text.</summary>
    Public Class extEncrypt
        Private Shared Function Cipher(Key As String) As Aes
            Dim a = Aes.Create()
            Using h = SHA256.Create()
                Dim k = h.ComputeHash(Encoding.UTF8.GetBytes(Key))
                a.Key = k
                a.IV = k.Take(16).ToArray()
            End Using
            Return a
        End Function

        Public Shared Function Encode(Text As String, Key As String) As String
            Using a = Cipher(Key), t = a.CreateEncryptor()
                Dim b = Encoding.UTF8.GetBytes(Text)
                Return Convert.ToBase64String(t.TransformFinalBlock(b, 0, b.Length))
            End Using
        End Function

        Public Shared Function Decode(Text As String, Key As String) As String
            Using a = Cipher(Key), t = a.CreateDecryptor()
                Dim b = Convert.FromBase64String(Text)
                Return Encoding.UTF8.GetString(t.TransformFinalBlock(b, 0, b.Length))
            End Using
        End Function
    End Class

    Namespace Logs
        Public Class Log
            Public Enum LevelType
                [Error]
                Fatal
            End Enum

            Public Enum LoggerType
                AppLog
                ErrorLog
            End Enum

            Private Shared ReadOnly Lock As New Object

            ''' <summary>Appends a dated line to the logger's file (AppLog.log, ErrorLog.log) in the site's folder.</summary>
            Public Shared Sub WriteLog(Level As LevelType, Logger As LoggerType, Message As String, Ex As Exception, Extra As Object)
                Dim Line = $"{Now:yyyy-MM-dd HH:mm:ss} {Level} {Message} {Ex} {Extra}".TrimEnd() & Environment.NewLine
                SyncLock Lock
                    File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Logger.ToString() & ".log"), Line)
                End SyncLock
            End Sub
        End Class
    End Namespace

End Namespace
