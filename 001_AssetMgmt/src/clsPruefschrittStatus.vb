''' <summary>
''' Adds nothing to the inherited test-step status table class.
''' </summary>
Public Class clsPruefschrittStatus
    Inherits AssetMgmt.DB.clsPruefSchrittStatus

End Class
