/*
 * Checks the event providers that bridge a control's connection points to .NET delegates, using a
 * ControlConnection double whose Requested list and Sinks map record what each provider asked for
 * and advised. Each test builds a provider over a fresh connection, adds or removes handlers,
 * calls the advised sinks directly as the control would, and asserts on what the handlers saw and
 * which sinks remain.
 */
using System;
using System.Linq;
using NUnit.Framework;

namespace EXFOLDERVIEWLib.Tests
{
    public class EventProviderTests
    {
        /// <summary>
        /// The interface GUID the view provider is expected to request its connection point by.
        /// </summary>
        private static readonly Guid FolderViewEvents = typeof(_IExFolderViewEvents).GUID;

        [Test]
        public void EachAddedHandlerGetsItsOwnSinkAndHearsTheControl()
        {
            var control = new ControlConnection();
            var provider = new _IExFolderViewEvents_EventProvider(control);
            short seen = 0;
            // The handler takes the key by ref and zeroes it, so the test can see the change
            // travel back through the sink to the caller.
            provider.add_KeyPress((ref short key) => { seen = key; key = 0; });
            provider.add_Click(() => seen = -1);

            // Two handlers but a single request: the provider is expected to look up the
            // connection point once and reuse it.
            Assert.That(control.Requested, Is.EqualTo(new[] { FolderViewEvents }), "one connection point, for the folder view's events");
            Assert.That(control.Sinks.Count, Is.EqualTo(2));
            var sinks = control.Sinks.Values.Cast<_IExFolderViewEvents>().ToList();
            short ascii = 65;
            // Every sink receives the call, but only the KeyPress handler acts on it, so seen
            // becomes 65 and ascii is cleared to 0.
            sinks.ForEach(s => s.KeyPress(ref ascii));
            Assert.That(seen, Is.EqualTo(65));
            Assert.That(ascii, Is.EqualTo(0), "the handler's change goes back to the control");
            sinks.ForEach(s => s.Click());
            Assert.That(seen, Is.EqualTo(-1));
        }

        [Test]
        public void RemoveUnadvisesOnlyTheMatchingSink()
        {
            var control = new ControlConnection();
            var provider = new _IExFolderViewEvents_EventProvider(control);
            int first = 0, second = 0;
            _IExFolderViewEvents_AfterExpandEventHandler one = f => first++;
            _IExFolderViewEvents_AfterExpandEventHandler two = f => second++;
            provider.add_AfterExpand(one);
            provider.add_AfterExpand(two);
            // This delegate was never added and belongs to a different event, so nothing matches
            // it.
            provider.remove_AfterCollapse(f => { });
            Assert.That(control.Sinks.Count, Is.EqualTo(2), "a handler never added removes nothing");

            // Removal matches by delegate, so only the sink for one is unadvised and two keeps
            // counting.
            provider.remove_AfterExpand(one);

            Assert.That(control.Sinks.Count, Is.EqualTo(1));
            ((_IExFolderViewEvents)control.Sinks.Values.Single()).AfterExpand(new ShellFolderItem());
            Assert.That(new[] { first, second }, Is.EqualTo(new[] { 0, 1 }));
        }

        [Test]
        public void DisposeUnadvisesEverySinkStillConnected()
        {
            var view = new ControlConnection();
            var viewProvider = new _IExFolderViewEvents_EventProvider(view);
            viewProvider.add_DblClick(() => { });
            viewProvider.add_FolderUpdate(() => { });
            var combo = new ControlConnection();
            var comboProvider = new _IExFolderComboEvents_EventProvider(combo);
            int opened = 0;
            comboProvider.add_NewFolderOpened(() => opened++);
            ((_IExFolderComboEvents)combo.Sinks.Values.Single()).NewFolderOpened();

            viewProvider.Dispose();
            comboProvider.Dispose();

            // The count of 1 comes from the direct call made before disposal; Dispose adds no
            // further call.
            Assert.That(opened, Is.EqualTo(1));
            Assert.That(combo.Requested, Is.EqualTo(new[] { typeof(_IExFolderComboEvents).GUID }));
            // Dispose unadvises every sink, so both maps end empty.
            Assert.That(view.Sinks, Is.Empty);
            Assert.That(combo.Sinks, Is.Empty);
        }
    }
}
