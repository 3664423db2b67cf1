''' <summary>
''' Guesses a file's MIME type by passing its path and up to its first 256 bytes to urlmon's
''' FindMimeFromData, then copies out the returned native string and frees it.
''' </summary>
Public Class mdlFindMimeFromFile
    Public Function getMimeFromFile(ByVal file As String) As String

        If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException()

        Dim info As IO.FileInfo = New IO.FileInfo(file)
        ' Caps the sniffed bytes at 256; for example, a 1000-byte file gives 256 and a 10-byte
        ' file gives 10.
        Dim size As Integer = CInt(Math.Min(info.Length, 256L))
        If size > 256 Then size = 256

        Dim mime As String
        Dim mimeout As IntPtr

        Using fs As IO.FileStream = New IO.FileStream(file, IO.FileMode.Open, IO.FileAccess.Read)

            ' Bounds are inclusive, so the array has size+1 elements; only size bytes are read and
            ' passed on.
            Dim buffer(size) As Byte
            fs.Read(buffer, 0, size)
            fs.Close()

            Call FindMimeFromData(IntPtr.Zero, file, buffer, size, Nothing, 0, mimeout, 0)

        End Using

        ' The native call allocates the result with COM task memory, so it is copied to a managed
        ' string and then freed.
        mime = Runtime.InteropServices.Marshal.PtrToStringUni(mimeout)
        Runtime.InteropServices.Marshal.FreeCoTaskMem(mimeout)

        Return mime

    End Function

    Declare Unicode Function FindMimeFromData Lib "urlmon.dll" (pBC As IntPtr, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> pwzUrl As String, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPArray, ArraySubType:=Runtime.InteropServices.UnmanagedType.U1, SizeParamIndex:=3)> pBuffer As Byte(), cbSize As Integer, <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPWStr)> pwzMimeProposed As String, dwMimeFlags As Integer, ByRef ppwzMimeOut As IntPtr, dwReserved As Integer) As Integer
End Class
