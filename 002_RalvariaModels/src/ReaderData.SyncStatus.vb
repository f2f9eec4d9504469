''' <summary>
''' The reader's last sync as its status reports it, read where the reader status page shows it.
''' </summary>
Partial Class ReaderData
	Public ReadOnly Property last_synced_at As Date
		Get
			Return reader_status.last_synced_at
		End Get
	End Property

	Public ReadOnly Property last_ip_address As String
		Get
			Return reader_status.last_ip_address
		End Get
	End Property

	Public ReadOnly Property last_sync_version As String
		Get
			Return reader_status.last_sync_version
		End Get
	End Property
End Class
