''' <summary>
''' The edit twin of Dialog_add_dev: the same fields and checks, with its own texts. The caller sets
''' index to the edited device's position, so that the checks do not find the device clashing with
''' itself.
''' </summary>
Public Class Dialog_edit_dev

End Class
