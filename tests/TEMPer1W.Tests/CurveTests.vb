''' <summary>
''' Reads three sensors for two rounds and checks that the chart has one series per sensor, titled
''' by its number and starting at its first temperature, and that the clear button empties every
''' series.
''' </summary>
Public Class CurveTests

    <Fact>
    Public Sub CurveViewHasACurvePerSensorFromItsFirstReadingAndClearEmptiesThem()
        If RanApart(Me) Then Return
        NewWorld(A & " 20 30 10", B & " 40 30 10", C & " 25 30 10")
        Using form As FormMain = OpenMain()
            ReadTicks(form, 6)
            Dim curves = Enumerable.Range(0, form.AxTChartMain.SeriesCount).Select(Function(i) form.AxTChartMain.Series(i)).ToList()
            Assert.Equal({"NO.0", "NO.1", "NO.2"}, curves.Select(Function(curve) curve.Title))
            Assert.Equal({20.0F, 40.0F, 25.0F}, curves.Select(Function(curve) curve.Points(0).Y))
            ' Six ticks over three sensors read each sensor twice; sensor NO.1 is read on ticks 2
            ' and 5, which become its X values.
            Assert.Equal({2.0F, 5.0F}, curves(1).Points.Select(Function(point) point.X))
            form.TabControl1.SelectedTab = form.tabCurve
            form.btnClearSeries.PerformClick()
            Assert.All(curves, Sub(curve) Assert.Empty(curve.Points))
        End Using
    End Sub

End Class
