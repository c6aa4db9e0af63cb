Partial Class MVMonitor
	Inherits System.Windows.Forms.Form

	Friend WithEvents butGTotalReset As Button
	Friend WithEvents butTotalReset As Button
	Friend WithEvents chkStopBatchEnb As CheckBox
	Friend WithEvents chkStartBatchEnb As CheckBox
	Friend WithEvents butStopBatch As Button
	Friend WithEvents butStartBatch As Button
	Friend WithEvents chkGTotalResetEnb As CheckBox
	Friend WithEvents panBatchCount As Panel
	Friend WithEvents txtBatchCount As TextBox
	Friend WithEvents Label7 As Label
	Friend WithEvents butSetCHBTare As Button
	Friend WithEvents butCHBGTotalReset As Button
	Friend WithEvents butCHBTotalReset As Button
	Friend WithEvents chkCHBGTotalResetEnb As CheckBox
	Friend WithEvents chkCHBTotalResetEnb As CheckBox
	Friend WithEvents panDisp_1 As Panel
	Friend WithEvents Label3 As Label
	Friend WithEvents txtDisp_1FT As TextBox
	Friend WithEvents txtDisp_1Frac As TextBox
	Friend WithEvents lbl16th_1 As Label
	Friend WithEvents txtDisp_1IN As TextBox
	Friend WithEvents Label6 As Label
	Friend WithEvents panDisp_3 As Panel
	Friend WithEvents txtDisp_3FT As TextBox
	Friend WithEvents txtDisp_3Frac As TextBox
	Friend WithEvents lbl16th_3 As Label
	Friend WithEvents txtDisp_3IN As TextBox
	Friend WithEvents Label14 As Label
	Friend WithEvents Label15 As Label
	Friend WithEvents panDisp_2 As Panel
	Friend WithEvents txtDisp_2FT As TextBox
	Friend WithEvents txtDisp_2Frac As TextBox
	Friend WithEvents lbl16th_2 As Label
	Friend WithEvents txtDisp_2IN As TextBox
	Friend WithEvents Label11 As Label
	Friend WithEvents Label12 As Label
	Friend WithEvents lbl8th_3 As Label
	Friend WithEvents lbl8th_2 As Label
	Friend WithEvents lbl8th_1 As Label
End Class
