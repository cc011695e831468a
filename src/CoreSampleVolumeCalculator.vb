''' <summary>
''' Works out the volume and mass of a cylindrical core sample from its diameter, length, split
''' fraction and density, and shows them as you type. Load fills the size and split lists and sets
''' the split to full. Each change to diameter, length, density or split runs Calculate. Picking a
''' size writes a diameter, and that edit then runs Calculate too. Entering the form shows its help
''' topic.
''' </summary>
Public Class CoreSampleVolumeCalculator
    Private Sub CoreSampleVolumeCalculator_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        modHelp.ShowHelpTopic("Core Sample Volume Calculator")
    End Sub

    Private Sub CoreSampleVolumeCalulator_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cboCoreSize.Items.Clear()
        cboCoreSize.Items.Add("XRT")
        cboCoreSize.Items.Add("EXM")
        cboCoreSize.Items.Add("EX")
        cboCoreSize.Items.Add("EXT")
        cboCoreSize.Items.Add("EXU")
        cboCoreSize.Items.Add("TEW")
        cboCoreSize.Items.Add("AX")
        cboCoreSize.Items.Add("AXM")
        cboCoreSize.Items.Add("AXT")
        cboCoreSize.Items.Add("AXU")
        cboCoreSize.Items.Add("TAW")
        cboCoreSize.Items.Add("AQ")
        cboCoreSize.Items.Add("BM")
        cboCoreSize.Items.Add("B")
        cboCoreSize.Items.Add("BU")
        cboCoreSize.Items.Add("BX")
        cboCoreSize.Items.Add("BXM")
        cboCoreSize.Items.Add("BXT")
        cboCoreSize.Items.Add("BXU")
        cboCoreSize.Items.Add("TBW")
        cboCoreSize.Items.Add("BQ")
        cboCoreSize.Items.Add("NXM")
        cboCoreSize.Items.Add("NX")
        cboCoreSize.Items.Add("NXT")
        cboCoreSize.Items.Add("NXU")
        cboCoreSize.Items.Add("TNW")
        cboCoreSize.Items.Add("NQ")
        cboCoreSize.Items.Add("NXC")
        cboCoreSize.Items.Add("NXCU")
        cboCoreSize.Items.Add("NXCM")
        cboCoreSize.Items.Add("HQ")
        cboCoreSize.Items.Add("PQ")
        cboCoreSize.Items.Add("CHD76")
        cboCoreSize.Items.Add("CHD101")
        cboCoreSize.Items.Add("1""")
        cboCoreSize.Items.Add("1.5""")
        cboCoreSize.Items.Add("2""")
        cboCoreSize.Items.Add("2.5""")
        cboCoreSize.Items.Add("3""")
        cboCoreSize.Items.Add("3.5""")
        cboCoreSize.Items.Add("4""")
        cboCoreSize.Items.Add("4.5""")
        cboCoreSize.Items.Add("5""")
        cboCoreSize.Items.Add("5.5""")
        cboCoreSize.Items.Add("6""")
        cboCoreSize.Items.Add("6.5""")
        cboCoreSize.Items.Add("7""")
        cboCoreSize.Items.Add("7.5""")
        cboCoreSize.Items.Add("8""")
        cboCoreSize.Items.Add("9""")
        cboCoreSize.Items.Add("10""")
        cboCoreSize.Items.Add("11""")
        cboCoreSize.Items.Add("12""")

        ' The split is set to "Full Core" here so that Calculate starts with a factor of 1.
        ' Setting it also raises cboCoreSplit_TextChanged, and that Calculate call fails quietly
        ' while the other boxes are still empty.
        cboCoreSplit.Items.Clear()
        cboCoreSplit.Items.Add("Full Core")
        cboCoreSplit.Items.Add("Half Core")
        cboCoreSplit.Items.Add("Quarter Core")
        cboCoreSplit.Text = "Full Core"
    End Sub

    Private Sub Calculate()
        Dim splitfactor As Double
        ' Any failed conversion, such as an empty or non-numeric box, goes to the empty Catch. The
        ' volume and mass boxes then keep their previous values.
        Try
            ' If the split text matches none of the three options, splitfactor stays at its
            ' default of 0, so the volume shows 0.0.
            If cboCoreSplit.Text = "Full Core" Then splitfactor = 1
            If cboCoreSplit.Text = "Half Core" Then splitfactor = 0.5
            If cboCoreSplit.Text = "Quarter Core" Then splitfactor = 0.25
            ' This is pi times the squared radius times the length, times the split factor, times
            ' 1000000. For example, diameter 50, length 1 and full core give (0.025)^2 * pi * 1 *
            ' 1 * 1000000 = 1963.5.
            txVolume.Text = Format(((CDbl(txDiameter.Text) / 2 / 1000) ^ 2 * Math.PI) * CDbl(txCoreLength.Text) * splitfactor * 1000000, "0.0")
            ' Mass is read back from the volume text after it has been rounded to one decimal, so
            ' it inherits that rounding.
            txMass.Text = Format(CDbl(txVolume.Text) * CDbl(txDensity.Text), "0.0")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txDiameter_TextChanged(sender As System.Object, e As System.EventArgs) Handles txDiameter.TextChanged
        Calculate()
    End Sub

    Private Sub txCoreLength_TextChanged(sender As System.Object, e As System.EventArgs) Handles txCoreLength.TextChanged
        Calculate()
    End Sub

    Private Sub txDensity_TextChanged(sender As System.Object, e As System.EventArgs) Handles txDensity.TextChanged
        Calculate()
    End Sub

    Private Sub cboCoreSize_TextChanged(sender As System.Object, e As System.EventArgs) Handles cboCoreSize.TextChanged
        ' Assigning the diameter raises txDiameter_TextChanged. That is how a size selection leads
        ' to a recalculation.
        txDiameter.Text = GeneralFunctions.CoreSize(cboCoreSize.Text).ToString
    End Sub

    Private Sub cboCoreSplit_TextChanged(sender As System.Object, e As System.EventArgs) Handles cboCoreSplit.TextChanged
        Calculate()
    End Sub


End Class
