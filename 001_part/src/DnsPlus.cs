/*
 * Keeps one DNS server address in a static field that all instances share, and copies managed
 * strings into zero-terminated byte buffers for native calls.
 */
using System;
using System.Runtime.CompilerServices;

public unsafe class DnsPlus
{
    protected static string pstrDnsServIP;
    public string DnsServIP
    {
        get
        {
            return pstrDnsServIP;
        }
        set
        {
            pstrDnsServIP = (string)value.Clone();
        }
    }

    /// <summary>
    /// The caller must supply at least Length + 1 bytes. Each char keeps only its low byte, and an
    /// empty string writes just the terminating 0.
    /// </summary>
    protected static unsafe void string2lptstr(string str, sbyte* pstr)
    {
        ushort c;
        int d = str.Length;
        c = 0;
        if (0 < d)
        {
            do
            {
                *(c + pstr) = (sbyte)(byte)str[c];
                c++;
            } while (!(c >= d));
        }
        *(d + pstr) = 0;
    }

}
