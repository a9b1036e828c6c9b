Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO


Public Class ClassFileLoadSave

    ' Set save data for Config and result file
    Public Shared TestResultSaveData As ClassCommonValiable.TestResultFile

    ''' <summary>
    ''' Content of file is load and return to Object
    ''' </summary>
    ''' <param name="path">File path for save</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Shared Function LoadFromBinaryFile(ByVal path As String) As Object
        Dim fs As New FileStream(path, FileMode.Open, FileAccess.Read)
        Dim bf As New BinaryFormatter()
        Dim obj As Object = bf.Deserialize(fs)
        fs.Close()

        Return obj
    End Function

    ''' <summary>
    ''' Content of object is write to file
    ''' </summary>
    ''' <param name="obj">saving object</param>
    ''' <param name="path">File path for save</param>
    ''' <remarks></remarks>
    Shared Sub SaveToBinaryFile(ByVal obj As Object, ByVal path As String)
        Dim fs As New FileStream(path, FileMode.Create, FileAccess.Write)
        Dim bf As New BinaryFormatter()
        bf.Serialize(fs, obj)
        fs.Close()
    End Sub


    ''' <summary>
    ''' Content of str is write to file with text
    ''' </summary>
    ''' <param name="text">saving object</param>
    ''' <param name="path">File path for save</param>
    ''' <remarks></remarks>
    Shared Sub SavetoTextFile(ByVal text As String, ByVal path As String)

        Dim objStreamWriter As New StreamWriter(path, False, System.Text.Encoding.GetEncoding("shift_jis"))

        Try
            ' Write text
            objStreamWriter.WriteLine(text)
            ' Close File
            objStreamWriter.Close()

        Catch ex As Exception
            ' Close the File
            objStreamWriter.Close()
        End Try

    End Sub

End Class
