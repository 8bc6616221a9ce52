// Stand-in for Microsoft.Practices.EnterpriseLibrary.ExceptionHandling (the Enterprise Library's
// exception handling block), not the real library: HandleException records the exception under the
// policy name, in memory and as a trace line; no policy rethrows or replaces it.
using System;
using System.Collections.Generic;
using System.Diagnostics;

using Microsoft.Practices.EnterpriseLibrary.ExceptionHandling.Configuration;

namespace Microsoft.Practices.EnterpriseLibrary.ExceptionHandling
{
    public static class ExceptionPolicy
    {
        /// <summary>
        /// Records the exception under the policy (e.g. "UI Policy"); returns false, as no policy
        /// asks the caller to rethrow.
        /// </summary>
        public static bool HandleException(Exception exceptionToHandle, string policyName)
        {
            PolicyLog.Record(policyName, exceptionToHandle);
            Trace.TraceError("{0}: {1}", policyName, exceptionToHandle);
            return false;
        }
    }
}

namespace Microsoft.Practices.EnterpriseLibrary.ExceptionHandling.Configuration
{
    /// <summary>
    /// The exceptions handled so far, by policy name.
    /// </summary>
    public static class PolicyLog
    {
        private static Dictionary<string, List<Exception>> m_Handled = new Dictionary<string, List<Exception>>();

        internal static void Record(string policyName, Exception ex)
        {
            lock (m_Handled)
            {
                if (!m_Handled.ContainsKey(policyName))
                    m_Handled[policyName] = new List<Exception>();
                m_Handled[policyName].Add(ex);
            }
        }

        /// <summary>
        /// The exceptions handled under the policy, oldest first.
        /// </summary>
        public static Exception[] Handled(string policyName)
        {
            lock (m_Handled)
            {
                return m_Handled.ContainsKey(policyName) ? m_Handled[policyName].ToArray() : new Exception[0];
            }
        }
    }
}
