Namespace pr.gobierno.hacienda.hws

    ''' <summary>
    ''' Handlers of the EtieServices client's Completed events, one per operation.
    ''' </summary>
    Public Delegate Sub LoginSofwareProviderCompletedEventHandler(ByVal sender As Object, ByVal e As LoginSofwareProviderCompletedEventArgs)

    ''' <summary>
    ''' Each handler receives the sender as Object, so a handler that needs the client that raised
    ''' the event must cast it back itself.
    ''' </summary>
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)

    Public Delegate Sub UploadCompletedEventHandler(ByVal sender As Object, ByVal e As UploadCompletedEventArgs)

    Public Delegate Sub UploadIVUCompletedEventHandler(ByVal sender As Object, ByVal e As UploadIVUCompletedEventArgs)

    Public Delegate Sub CitizenRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As CitizenRegistrationCompletedEventArgs)

    Public Delegate Sub CitizenPINRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As CitizenPINRegistrationCompletedEventArgs)

    Public Delegate Sub IVUMerchantRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As IVUMerchantRegistrationCompletedEventArgs)

    Public Delegate Sub IVUQuerySingleFormStatusCompletedEventHandler(ByVal sender As Object, ByVal e As IVUQuerySingleFormStatusCompletedEventArgs)

    Public Delegate Sub IVUQueryAllFormsStatusCompletedEventHandler(ByVal sender As Object, ByVal e As IVUQueryAllFormsStatusCompletedEventArgs)

    ''' <summary>
    ''' The _old operation gets its own handler type, separate from the one below, so a handler for
    ''' one confirmation-number call cannot be attached to the other's Completed event.
    ''' </summary>
    Public Delegate Sub GetTaxFormConfirmationNumber_oldCompletedEventHandler(ByVal sender As Object, ByVal e As GetTaxFormConfirmationNumber_oldCompletedEventArgs)

    Public Delegate Sub GetTaxFormConfirmationNumberCompletedEventHandler(ByVal sender As Object, ByVal e As GetTaxFormConfirmationNumberCompletedEventArgs)

    ''' <summary>
    ''' Like every handler here, the second argument is the operation-specific EventArgs type, not a
    ''' shared base type.
    ''' </summary>
    Public Delegate Sub TestEventLogCompletedEventHandler(ByVal sender As Object, ByVal e As TestEventLogCompletedEventArgs)

End Namespace
