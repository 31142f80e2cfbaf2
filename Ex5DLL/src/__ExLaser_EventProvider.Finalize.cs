namespace Ex5DLL
{
    internal sealed partial class __ExLaser_EventProvider
    {
        /// <summary>
        /// Ends every subscription still held: each sink is unadvised, and the connection point and
        /// the list are dropped, so that the next add starts afresh through Init. Never throws.
        /// </summary>
        public void Finalize()
        {
            bool lockTaken = false;
            try
            {
                System.Threading.Monitor.Enter(this, ref lockTaken);
                if ((m_ConnectionPoint == null))
                {
                    return;
                }
                foreach (__ExLaser_SinkHelper h in m_aEventSinkHelpers)
                {
                    try
                    {
                        m_ConnectionPoint.Unadvise(h.m_dwCookie);
                    }
                    catch (System.Exception)
                    {
                    }
                }
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
            finally
            {
                if (lockTaken)
                {
                    System.Threading.Monitor.Exit(this);
                }
            }
        }
    }
}
