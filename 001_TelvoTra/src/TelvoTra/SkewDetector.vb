Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace TelvoTra
    Partial Public Class ImageHandling

        ''' <summary>
        ''' The search half of SkewDetector: a Hough transform over the lower edges of dark pixels.
        ''' Each sampled point votes, for every angle of the range, for the line through it; the
        ''' strongest lines give the skew.
        ''' </summary>
        Partial Private NotInheritable Class SkewDetector
            Private Const PeakCount As Integer = 20

            ''' <summary>
            ''' Returns the angle in degrees of the page's text lines, positive when they fall to
            ''' the right (clockwise on screen), or 0 when the page holds no dark points.
            ''' </summary>
            Public Function GetSkewAngle() As Double
                Dim width As Integer = _bitmap.Width
                Dim height As Integer = _bitmap.Height
                _sinTable = New Double(_angleCount - 1) {}
                _cosTable = New Double(_angleCount - 1) {}
                For i As Integer = 0 To _angleCount - 1
                    Dim radians As Double = (_angleStart + i * _angleStep) * Math.PI / 180.0
                    _sinTable(i) = Math.Sin(radians)
                    _cosTable(i) = Math.Cos(radians)
                Next
                _distanceMin = -width
                _distanceCount = CInt((width + height) / _distanceStep) + 1
                _houghMatrix = New Integer(_distanceCount * _angleCount - 1) {}

                Dim pixels() As Integer = ReadPixels()
                Dim points As Integer = 0
                For y As Integer = 0 To height - 2
                    For x As Integer = 0 To width - 1
                        If IsDark(pixels(y * width + x)) AndAlso Not IsDark(pixels((y + 1) * width + x)) Then
                            Vote(x, y)
                            points += 1
                        End If
                    Next
                Next
                If points = 0 Then Return 0

                Dim samples As List(Of SkewSample) = FindPeaks()
                Dim sum As Double = 0
                Dim weights As Double = 0
                For Each sample As SkewSample In samples
                    sum += (_angleStart + sample._peakAngleIndex * _angleStep) * sample._peakWeight
                    weights += sample._peakWeight
                Next
                If weights = 0 Then Return 0
                Return sum / weights
            End Function

            ''' <summary>
            ''' A line at angle a through (x, y) has distance y * cos(a) - x * sin(a) from the origin.
            ''' </summary>
            Private Sub Vote(ByVal x As Integer, ByVal y As Integer)
                For i As Integer = 0 To _angleCount - 1
                    Dim distance As Double = y * _cosTable(i) - x * _sinTable(i)
                    Dim rho As Integer = CInt(Math.Floor((distance - _distanceMin) / _distanceStep))
                    If rho >= 0 AndAlso rho < _distanceCount Then
                        _houghMatrix(rho * _angleCount + i) += 1
                    End If
                Next
            End Sub

            ''' <summary>
            ''' The PeakCount cells with the most votes, strongest first; each weighs by its votes.
            ''' </summary>
            Private Function FindPeaks() As List(Of SkewSample)
                Dim samples As New List(Of SkewSample)
                For cell As Integer = 0 To _houghMatrix.Length - 1
                    Dim votes As Integer = _houghMatrix(cell)
                    If votes > 0 AndAlso (samples.Count < PeakCount OrElse votes > samples(samples.Count - 1)._peakVotes) Then
                        Dim sample As New SkewSample()
                        sample._peakRho = cell \ _angleCount
                        sample._peakAngleIndex = cell Mod _angleCount
                        sample._peakVotes = votes
                        sample._peakWeight = votes
                        Dim pos As Integer = samples.Count
                        While pos > 0 AndAlso samples(pos - 1)._peakVotes < votes
                            pos -= 1
                        End While
                        samples.Insert(pos, sample)
                        If samples.Count > PeakCount Then samples.RemoveAt(PeakCount)
                    End If
                Next
                Return samples
            End Function

            Private Function ReadPixels() As Integer()
                Dim rect As New Rectangle(0, 0, _bitmap.Width, _bitmap.Height)
                Dim data As BitmapData = _bitmap.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
                Dim pixels(_bitmap.Width * _bitmap.Height - 1) As Integer
                For y As Integer = 0 To _bitmap.Height - 1
                    Marshal.Copy(IntPtr.Add(data.Scan0, y * data.Stride), pixels, y * _bitmap.Width, _bitmap.Width)
                Next
                _bitmap.UnlockBits(data)
                Return pixels
            End Function

            Private Shared Function IsDark(ByVal argb As Integer) As Boolean
                Dim c As Color = Color.FromArgb(argb)
                Return c.A > 127 AndAlso CInt(c.R) + c.G + c.B < 384
            End Function

            Private Sub Dispose(ByVal disposing As Boolean)
                If Not _disposed Then
                    If disposing AndAlso _bitmap IsNot Nothing Then _bitmap.Dispose()
                    _bitmap = Nothing
                    _houghMatrix = Nothing
                End If
                _disposed = True
            End Sub
        End Class
    End Class
End Namespace
