''' <summary>
''' Holds shared, publicly settable references to patient-field text boxes, a sex combo box and
''' their labels, so any code can reach the same controls; each starts as Nothing until assigned.
''' </summary>
Module basPatientSearchORCA
  Public objORCAPatientCode As TextBox
  Public objORCAPatientName As TextBox
  Public objORCAPatientKana As TextBox

  Public objORCAPatientSex As TextBox
  ''' <summary>
  ''' A second control for the sex field, typed as a ComboBox, kept alongside the TextBox above.
  ''' </summary>
  Public objORCAPatientSex2 As ComboBox
  Public objORCAPatientBirthday As TextBox
  Public objORCAPatientZip As TextBox
  Public objORCAPatientAddress As TextBox

  Public objLBORCAPatientCode As Label
  Public objLBORCAPatientName As Label
  Public objLBORCAPatientKana As Label
  Public objLBORCAPatientSex As Label
  Public objLBORCAPatientBirthday As Label
  Public objLBORCAPatientZip As Label
  Public objLBORCAPatientAddress As Label
  Public objLBORCAPatientTel As Label
  Public objLBORCAPatientemail As Label

End Module
