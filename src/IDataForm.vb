' Defines the contract a data form implements so callers can drive it without knowing its type:
' showing, closing, displaying, loading, validating, saving and deleting data, tracking a dirty
' flag, and raising lifecycle events.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Interface IDataForm

  Sub ShowForm(caller As Object)
  Sub ShowForm(caller As Object, mode As DATA_FORM_MODE)

  Sub CloseForm()
  Sub CloseForm(caller As Object)

  Event DataFormClosed(sender As Object, e As System.EventArgs)
  ''' <summary>
  ''' The closing arguments are passed ByRef, so a handler may replace the object the raising code
  ''' then sees.
  ''' </summary>
  Event DataFormClosing(sender As Object, ByRef e As System.Windows.Forms.FormClosingEventArgs)

  Event DataFormShown(sender As Object, e As System.EventArgs)

  Event DataObjectChanged(sender As Object, e As System.EventArgs)

  Sub DisplayData()
  Sub DisplayData(data As Object)
  Sub DisplayData(data As Object, mode As DATA_FORM_MODE)

  Sub SetFormMode()
  Sub SetFormMode(mode As DATA_FORM_MODE)

  Sub DisplayStatus(msg As String)

  Sub ClearForm()

  Sub ClearDirtyFlag()
  Sub SetDirtyFlag()

  Sub GetData()
  Sub GetData(parms As Object)
  Function SaveData() As Boolean
  Function SaveData(data As Object) As Boolean
  Function ValidateData() As Boolean
  Function ValidateData(data As Object) As Boolean
  Function DeleteData() As Boolean
  Function DeleteData(data As Object) As Boolean

End Interface
