''' <summary>
''' Express the algorithm for Fast Fourier Transform for the series of data of any length.
''' </summary>
''' <remarks>
''' It is assumed that the series of data has (1 to n) order.
''' </remarks>
''' <example>
''' (a)make instance of the class that have algorithm for FFT of any length.
''' <code>
''' Dim myFFT As New FftForAnyLength
''' </code>
''' make two arrays that holding source data and spectrume analysis result(desti data).
''' <code>
''' Dim sourcewave(600 - 1) As Double
''' Dim desti(0 To sourcewave.Length \ 2 - 1) As Double
''' </code>
''' (b)start FFT
''' <code>
''' myFFT.calicurate(sourcewave, sourcewave.Length, desti)
''' </code>
''' </example>
Public Class FftForAnyLength

#Region "Properties and Fields"
    ''' <summary>
    ''' Set or get the range of destination array size to apply to.
    ''' </summary>
    ''' <value>Integer. the value must be (1 < value)</value>
    ''' <returns>Integer. the value is (1 < value)</returns>
    ''' <exception cref="System.OverflowException">If the value = 1 or lower than 1 is set, it will occur.</exception>
    Public Property destiSpectreLengthLimit() As Integer
        Get
            Return m_destiSpectreLengthLimit
        End Get
        Set(ByVal value As Integer)
            If 1 < value Then
                m_destiSpectreLengthLimit = value
            Else
                Throw New System.OverflowException("value = " & value & ", But must be (1 < value)")
            End If
        End Set
    End Property
    ''' <summary>
    ''' See <see cref="destiSpectreLengthLimit"/>
    ''' </summary>
    Protected m_destiSpectreLengthLimit As Integer = 2047
#End Region


    ''' <summary>
    ''' Calculate spectre of arbitrary length data.
    ''' </summary>
    ''' <param name="sourceWave">data. dmmy value must be needed. this is read only.</param>
    ''' <param name="sourceWaveLength">length of data.</param>
    ''' <param name="destiSpectre">Result. dmmy value must be needed.</param>
    Public Sub calicurate(ByRef sourceWave() As Double, ByVal sourceWaveLength As Integer, ByRef destiSpectre() As Double)
        Dim l_desinum As Integer = Int(sourceWaveLength / 2)
        Me.calcurate(sourceWave, sourceWaveLength, destiSpectre, l_desinum)
    End Sub
    ''' <summary>
    ''' See <see cref="calicurate"/>
    ''' </summary>
    ''' <param name="destiSpectreLength">spectre length you want. This is the range of max 1 to destiSpectreLength </param>
    Public Sub calcurate(ByRef sourceWave() As Double, ByVal sourceWaveLength As Integer, ByRef destiSpectre() As Double, ByVal destiSpectreLength As Integer)
        Dim l_destit1Buff(0 To 2 * sourceWaveLength - 1) As Complex
        Dim l_destit1BuffHalfLen As Integer = l_destit1Buff.Length / 2
        Dim l_theta As Double

        Me.LoadSourceWaveOntoWorkBuff(sourceWave, sourceWaveLength, l_destit1Buff)
        l_theta = -2 * Math.PI / sourceWaveLength
        Me.fft(sourceWaveLength, l_theta, l_destit1Buff, 0, l_destit1BuffHalfLen)
        Me.LoadWorkBuffOntoDestiSpectre(l_destit1Buff, sourceWaveLength, destiSpectre, destiSpectreLength)

    End Sub
    ''' <summary>
    ''' Load the series of data into workBuffer. use this as a prelocessing of DFT
    ''' </summary>
    ''' <param name="sourceWave">source data</param>
    ''' <param name="sourceWaveLength">sourc data length</param>
    ''' <param name="workBuff">Source data is set into real part of this array(Complex)</param>
    ''' <remarks></remarks>
    Protected Sub LoadSourceWaveOntoWorkBuff(ByRef sourceWave() As Double, ByVal sourceWaveLength As Integer, ByRef workBuff() As Complex)
        For index1 As Integer = 0 To sourceWaveLength - 1 Step 1
            workBuff(index1).real = sourceWave(index1)
            workBuff(index1).imagi = 0.0#
        Next
    End Sub

    Protected Sub LoadWorkBuffOntoDestiSpectre(ByRef workBuff() As Complex, ByVal sourceWaveLength As Integer, ByRef destiSpectre() As Double, ByVal destiSpectreLength As Integer)
        Dim l_2hSource_Len As Double
        Dim l_destiSpectreMaxIndex As Integer
        Dim l_target As Double
        Dim l_index As Integer
        Dim l_lowerIndex As Integer
        Dim l_weight As Double
        Dim l_pre As Complex
        Dim l_sub_post As Complex
        Dim l_itp As Complex

        l_2hSource_Len = sourceWaveLength / 2 - 1
        If Me.destiSpectreLengthLimit < destiSpectreLength Then
            destiSpectreLength = Me.destiSpectreLengthLimit
        End If
        l_destiSpectreMaxIndex = destiSpectreLength - 1
        For index As Integer = 0 To l_destiSpectreMaxIndex Step 1
            l_target = l_2hSource_Len * index / l_destiSpectreMaxIndex
            l_lowerIndex = Int(l_target)
            l_pre = workBuff(l_lowerIndex)
            l_sub_post = workBuff(l_lowerIndex + 1)

            l_itp.real = (l_sub_post.real - l_pre.real) * (l_target - l_lowerIndex) + l_pre.real
            l_itp.imagi = (l_sub_post.imagi - l_pre.imagi) * (l_target - l_lowerIndex) + l_pre.imagi

            destiSpectre(index) = Math.Sqrt(l_itp.real * l_itp.real + l_itp.imagi * l_itp.imagi) / (sourceWaveLength / 2)
        Next
    End Sub

    Protected Structure Complex
        Public real As Double
        Public imagi As Double
    End Structure
    ''' <summary>
    ''' Express the algorithm for Fast Fourier Transform by the very classical way.
    ''' This function exchanges the series of Complexida.
    ''' </summary>
    ''' <param name="n">length of the source data. you'd rather let to be a constant number of powers of 2.</param>
    ''' <param name="theta">2 * PI / sourceWaveLength</param>
    ''' <param name="workBuff">source data is already loaded onto the real part of this(Complex) array.</param>
    ''' <param name="ioBaseIndex">the calculation result are set from here.</param>
    ''' <param name="workBaseIndex">Assume that Double length of source data will be reserved as working area.</param>
    ''' <remarks>
    '''  Notations used in this function
    ''' <list type="bullet">
    ''' <item><c>p</c> : ioBaseIndex</item>
    ''' <item><c>q</c> : workBaseIndex</item>
    ''' </list>
    ''' </remarks>
    Protected Sub fft(ByVal n As Integer, ByVal theta As Double, ByRef workBuff() As Complex, ByVal ioBaseIndex As Integer, ByVal workBaseIndex As Integer)
        Dim l_r As Complex
        Dim l_w As Complex
        Dim l_work As Complex
        Dim l_l As Integer
        Dim l_c As Integer = 2
        Dim l_d As Integer
        Dim l_j As Integer
        Dim l_j1 As Integer
        Dim l_k As Integer
        Dim l_m As Integer


        If n <= 1 Then
            Exit Sub
        End If

        While l_c * l_c <= n
            If n Mod l_c = 0 Then
                Exit While
            End If
            l_c += 1
        End While
        If n Mod l_c <> 0 Then
            l_c = n
        End If
        l_d = n / l_c

        For l_j = 0 To l_d - 1 Step 1
            For l_l = 0 To l_c - 1 Step 1
                l_work = workBuff(ioBaseIndex + l_j)
                For l_j1 = l_d To n - 1 Step l_d
                    l_r.real = Math.Cos(theta * l_l * l_j1)
                    l_r.imagi = Math.Sin(theta * l_l * l_j1)

                    l_work.real += l_r.real * workBuff(ioBaseIndex + l_j1 + l_j).real - l_r.imagi * workBuff(ioBaseIndex + l_j1 + l_j).imagi
                    l_work.imagi += l_r.real * workBuff(ioBaseIndex + l_j1 + l_j).imagi + l_r.imagi * workBuff(ioBaseIndex + l_j1 + l_j).real
                Next
                l_w.real = Math.Cos(theta * l_l * l_j)
                l_w.imagi = Math.Sin(theta * l_l * l_j)

                workBuff(workBaseIndex + l_l * l_d + l_j).real = l_work.real * l_w.real - l_work.imagi * l_w.imagi
                workBuff(workBaseIndex + l_l * l_d + l_j).imagi = l_work.imagi * l_w.real + l_work.real * l_w.imagi

            Next
        Next

        For l_m = 0 To n - 1 Step l_d
            fft(l_d, theta * l_c, workBuff, workBaseIndex + l_m, ioBaseIndex)
        Next

        For l_j = 0 To l_d - 1 Step 1
            For l_k = 0 To l_c - 1 Step 1
                workBuff(ioBaseIndex + l_c * l_j + l_k).real = workBuff(workBaseIndex + l_d * l_k + l_j).real
                workBuff(ioBaseIndex + l_c * l_j + l_k).imagi = workBuff(workBaseIndex + l_d * l_k + l_j).imagi
            Next
        Next
    End Sub

End Class
