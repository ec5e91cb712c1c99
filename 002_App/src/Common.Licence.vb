' Types Common.vb names: FlagHolder's base, and Invoice (the billing item of StringTable2.IEventSink; its members belong to the billing code).
Class FlagBase
End Class

Partial Class Invoice
End Class
