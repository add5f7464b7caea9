' Stand-in for the 1-Wire API's DeviceMonitor: watches an adapter's bus (here it only keeps the adapter).
Namespace com.dalsemi.onewire.application.monitor

    Public Class DeviceMonitor

        Private ReadOnly _adapter As com.dalsemi.onewire.adapter.DSPortAdapter

        Public Sub New(adapter As com.dalsemi.onewire.adapter.DSPortAdapter)
            _adapter = adapter
        End Sub

    End Class

End Namespace
