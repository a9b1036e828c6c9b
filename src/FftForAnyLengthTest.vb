Imports System.IO

Module FftForAnyLengthTest
    '----------------------------------------------------------------------
    '   処理概要
    '       FFTを行う。
    '   モジュール概要
    '       FFTを行う。 
    '   特異事項
    '       なし
    '----------------------------------------------------------------------
    ' フーリエ変換
    Sub FFTtestmain()
        '----------------------------------------------------------------------
        Dim samplingRate As Integer
        ' Non-numeric input throws on the implicit Double conversion. An input of 0 makes the rate
        ' infinite, and CInt then throws.
        Dim freqence As Double
        Dim samplingTime As Double
        ' Each sample is 10 µs. At 50 Hz one period is 2000 samples, so samplingRate is 10000 and
        ' covers five periods.
        samplingTime = 1.0 * (10 ^ -5)
        ' テストを行う周波数を入力してください。
        freqence = InputBox("周波数を入力してください", "", "50.0")
        ' サンプリングレートを算出する。
        ' サンプリングレートは意図している周期の5倍に指定する。
        samplingRate = CInt((1 / freqence) / (samplingTime)) * 5
        ' read wave 
        Dim awave As ArrayList
        ' 波形ファイル名を入力してください。
        awave = ReadWavefile(InputBox("波形ファイル名を入力してください", "", "sourceWave") + ".csv")
        ' The file needs at least samplingRate lines. Fewer lines make Item(i) throw, and extra
        ' lines are ignored.
        Dim sourceWave(samplingRate - 1) As Double
        ' length = si + 1
        Dim destiSpectre(CInt(samplingRate / 2) - 1) As Double
        ' destiSaveRate / 2 + 1
        Dim i As Integer
        For i = 0 To samplingRate - 1
            Dim wave As String()
            wave = Split(awave.Item(i), ",")
            ' Only the first field is used, converted implicitly to Double, so a header line
            ' throws.
            sourceWave(i) = wave(0)
        Next
        Dim fftforanylength As New FftForAnyLength()

        ' Fftを実行する。
        fftforanylength.destiSpectreLengthLimit = CInt(samplingRate / 2)
        ' The spectrum length is CInt(samplingRate / 2), rounded half to even: 10000 samples give
        ' 5000 bins, and 2005 give 1002.
        fftforanylength.calcurate(sourceWave, samplingRate, destiSpectre, destiSpectre.Length)

        fftforanylength = Nothing

        ' write wave
        WriteDestiSpectreCsv("destiSpectre.csv", destiSpectre, samplingRate)
    End Sub
    ' general sourcewave
    Sub GenerateSourceWave(ByRef sourceWave As Double(), ByVal samplingRate As Integer)
        ' generate sinwave
        Dim i As Integer
        ' i<lenght
        For i = 0 To samplingRate - 1
            ' length ... a sampling rate

            Dim theta As Double
            theta = ((2 * Math.PI * i) / samplingRate)
            ' theta: the angle of sinwave

            sourceWave(i) = 0.0
            ' theta makes one turn over the buffer, so the parts below are 20, 1 and 10 cycles per
            ' buffer with amplitudes 0.1, 1.0 and 0.2.
            sourceWave(i) += 0.1 * Math.Sin((theta * 20) + 0)
            sourceWave(i) += 1.0 * Math.Sin((theta * 1) + 0)
            sourceWave(i) += 0.2 * Math.Sin((theta * 10) + 0)
        Next
    End Sub

    ' genelate sourceWave.csv
    Sub WriteSourceWaveCsv(ByVal CsvFilePath As String, ByRef sourceWave As Double(), ByVal samplingRate As Integer)
        Dim i As Integer
        ' Open file
        '  new writer
        Dim sw As StreamWriter
        ' False overwrites an existing file.
        sw = My.Computer.FileSystem.OpenTextFileWriter(CsvFilePath, False)
        ' fistArgument is file name. (can hold path and name)
        ' secondArgument is a datatype. (True:append, False:new writer)
        For i = 0 To samplingRate - 1
            Dim samplingTime As Double
            samplingTime = i / samplingRate
            ' The second column is i / samplingRate, a fraction from 0 to just under 1, not
            ' seconds.
            sw.WriteLine(sourceWave(i) & "," & samplingTime)
        Next

        ' Close file
        sw.Close()
        sw = Nothing
    End Sub
    ' Wite destiSpectre.csv.
    Sub WriteDestiSpectreCsv(ByVal CsvFilePath As String, ByRef destiSpectre As Double(), ByVal samplingRate As Integer)
        ' Open file
        ' new writer
        Dim sw As StreamWriter
        Try
            sw = My.Computer.FileSystem.OpenTextFileWriter(CsvFilePath, False)
        Catch e As Exception
            ' If the file cannot be opened, nothing is written and the error is shown.
            MessageBox.Show(e.Message, My.Resources.Caption_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim scale As Double
        scale = samplingRate / 2

        Dim i As Integer
        For i = 0 To destiSpectre.GetUpperBound(0)
            Dim freq As Double
            ' The index maps linearly onto the bins 0 to scale - 1, and a bin is 1 / (samplingRate
            ' × 10 µs) Hz wide. At rate 10000 there are 5000 bins, scale is 5000, and freq is 10 × i.
            freq = (scale - 1) * i / destiSpectre.GetUpperBound(0) / (samplingRate * 1.0 * (10 ^ -5))
            sw.WriteLine(freq & "," & destiSpectre(i))
        Next

        ' Close file
        sw.Close()
        sw = Nothing
    End Sub

    'ファイルから1行ずつ読込み配列に代入して返す関数
    Private Function ReadWavefile(ByVal sfilename As String) As ArrayList
        'ArrayList オブジェクトの生成 
        Dim readdata As New ArrayList()
        'ファイル読込み用の StreamReader
        Dim sr As New System.IO.StreamReader( _
           sfilename, System.Text.Encoding.GetEncoding("shift_jis"))
        '内容を一行ずつ読込み、ArrayListに入れる
        While sr.Peek() > -1
            readdata.Add(sr.ReadLine())
        End While
        sr.Close()
        Return readdata
    End Function 'ReadFile
End Module
