/*
 * Each Locky enters one process-wide monitor when constructed and exits it on Dispose. Every
 * instance must be disposed exactly once, on the thread that created it.
 */
using System;
using System.Threading;

internal class Locky : IDisposable
{
    private static object _lock = new object();

    public Locky()
    {
        Monitor.Enter(Locky._lock);
    }

    private void Release()
    {
        Monitor.Exit(Locky._lock);
    }

    protected virtual void Dispose(bool disposing)
    {
        if (disposing)
        {
            Monitor.Exit(Locky._lock);
        }
    }

    public void Dispose()
    {
        Dispose(true);
        GC.SuppressFinalize(this);
    }
}
