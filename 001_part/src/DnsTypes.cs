/// <summary>
/// The DNS server list and result record that Module's DnsQuery_A and DnsRecordListFree take.
/// They are only passed by pointer there, so no field of them is read or written here.
/// </summary>
internal struct _IP4_ARRAY
{
}

internal struct _DnsRecord
{
}
