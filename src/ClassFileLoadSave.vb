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
        Try
            Dim obj As Object = bf.Deserialize(fs)
            Return obj
        Finally
            fs.Close()
        End Try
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
        Try
            bf.Serialize(fs, obj)
        Finally
            fs.Close()
        End Try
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
            ' Close the File, and let the caller know that it was not saved
            objStreamWriter.Close()
            Throw
        End Try

    End Sub

End Class
