/*
 * Manages one named mutex shared across processes through two static fields. CreateOrOpen must run
 * first: it opens the mutex, or creates it if none exists, initially owned and with an access list
 * for the current user. Acquire and Release then wait on it and release it, recording ownership in
 * _isOwned. Names and messages come from DecryptString.
 */
using System;
using System.Security.AccessControl;
using System.Threading;
namespace Fieldbus.Sync
{
	internal static class SingleInstanceMutex
	{
		internal static long CreateOrOpen()
		{
			bool notFound = false;
			bool accessDenied = false;
			bool createdNew = false;
			SingleInstanceMutex._isOwned = false;
			try
			{
				// Opening by name alone requests Synchronize and Modify rights, so the creator's
				// deny rule makes this throw UnauthorizedAccessException, which leads to the
				// branch below.
				SingleInstanceMutex._mutex = Mutex.OpenExisting(SecureStorage.IntegrityChecker.DecryptString(190));
			}
			catch (WaitHandleCannotBeOpenedException)
			{
				notFound = true;
			}
			catch (UnauthorizedAccessException)
			{
				accessDenied = true;
			}
			if (notFound)
			{
				string text = Environment.UserDomainName + SecureStorage.IntegrityChecker.DecryptString(280) + Environment.UserName;
				MutexSecurity mutexSecurity = new MutexSecurity();
				// Denies this user Modify and Synchronize but allows ReadPermissions and
				// ChangePermissions, so a later opener can still rewrite the list.
				MutexAccessRule mutexAccessRule = new MutexAccessRule(text, MutexRights.Modify | MutexRights.Synchronize, AccessControlType.Deny);
				mutexSecurity.AddAccessRule(mutexAccessRule);
				mutexAccessRule = new MutexAccessRule(text, MutexRights.ReadPermissions | MutexRights.ChangePermissions, AccessControlType.Allow);
				mutexSecurity.AddAccessRule(mutexAccessRule);
				SingleInstanceMutex._mutex = new Mutex(true, SecureStorage.IntegrityChecker.DecryptString(286), out createdNew, mutexSecurity);
				if (!createdNew)
				{
					throw new ApplicationException(SecureStorage.IntegrityChecker.DecryptString(376));
				}
			}
			else if (accessDenied)
			{
				try
				{
					// Opens with permission rights only, swaps the deny rule for an allow rule on
					// Modify and Synchronize, writes the list back and then reopens with default
					// rights.
					SingleInstanceMutex._mutex = Mutex.OpenExisting(SecureStorage.IntegrityChecker.DecryptString(426), MutexRights.ReadPermissions | MutexRights.ChangePermissions);
					MutexSecurity accessControl = SingleInstanceMutex._mutex.GetAccessControl();
					string text = Environment.UserDomainName + SecureStorage.IntegrityChecker.DecryptString(516) + Environment.UserName;
					MutexAccessRule mutexAccessRule = new MutexAccessRule(text, MutexRights.Modify | MutexRights.Synchronize, AccessControlType.Deny);
					accessControl.RemoveAccessRule(mutexAccessRule);
					mutexAccessRule = new MutexAccessRule(text, MutexRights.Modify | MutexRights.Synchronize, AccessControlType.Allow);
					accessControl.AddAccessRule(mutexAccessRule);
					SingleInstanceMutex._mutex.SetAccessControl(accessControl);
					SingleInstanceMutex._mutex = Mutex.OpenExisting(SecureStorage.IntegrityChecker.DecryptString(522));
				}
				catch (UnauthorizedAccessException ex)
				{
					throw new ApplicationException(SecureStorage.IntegrityChecker.DecryptString(612), ex);
				}
			}
			return 0L;
		}

		internal static long Acquire()
		{
			try
			{
				SingleInstanceMutex._isOwned = false;
				// Waits with no timeout: returns 1 if the wait reports false and 2 on any
				// exception, such as an abandoned mutex or a _mutex that CreateOrOpen never set.
				if (!SingleInstanceMutex._mutex.WaitOne(Timeout.Infinite, true))
				{
					return 1L;
				}
				SingleInstanceMutex._isOwned = true;
			}
			catch (Exception)
			{
				return 2L;
			}
			return 0L;
		}

		internal static long Release()
		{
			try
			{
				// Releases only after a successful Acquire; the ownership taken when the mutex is
				// created is not recorded in _isOwned.
				if (SingleInstanceMutex._isOwned)
				{
					SingleInstanceMutex._mutex.ReleaseMutex();
					SingleInstanceMutex._isOwned = false;
				}
			}
			catch (Exception)
			{
				return 1L;
			}
			return 0L;
		}

		private static bool _isOwned;

		private static Mutex _mutex;
	}
}
