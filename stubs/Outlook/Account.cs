// Stands in for Microsoft.Office.Interop.Outlook.Accounts and Account (the mail accounts of the profile). The
// stand-in has no transport: each store of the mail store (Stubs.Shared.MailStore) is an account of the same
// name, which is also its address.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Interop.Outlook
{
    public class Accounts : IEnumerable
    {
        private readonly List<Account> _accounts;

        internal Accounts(IEnumerable<Account> accounts)
        {
            _accounts = accounts.ToList();
        }

        public int Count => _accounts.Count;

        /// <summary>The account at a position from 1.</summary>
        public Account this[object Index] => _accounts[Convert.ToInt32(Index) - 1];

        public IEnumerator GetEnumerator()
        {
            return _accounts.GetEnumerator();
        }
    }

    public class Account
    {
        internal Account(string name)
        {
            DisplayName = name;
        }

        public string DisplayName { get; }

        public string SmtpAddress => DisplayName;
    }
}
