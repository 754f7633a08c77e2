/*
 * Tests the AxExFolderView wrapper without a live control. The first test drives events through an
 * AxExFolderViewEventMulticaster built on the wrapper, and checks that handlers' writes to
 * event-argument fields come back into the ref variables passed to the sink. The second checks
 * that control-backed members throw InvalidActiveXStateException while no control is attached,
 * whereas BackColor still keeps its value.
 */
using System;
using System.Windows.Forms;
using AxEXFOLDERVIEWLib;
using NUnit.Framework;

namespace EXFOLDERVIEWLib.Tests
{
    public class AxExFolderViewTests
    {
        [Test]
        public void MulticasterRaisesTheWrappersEventsAndReturnsByRefValues()
        {
            var view = new AxExFolderView();
            var sink = new AxExFolderViewEventMulticaster(view);
            var oldFolder = new ShellFolderItem();
            var newFolder = new ShellFolderItem();
            object sender = null;
            _IExFolderViewEvents_BeforeSelChangedEvent args = null;
            // Setting cancel here only counts if the sink copies it back into its ref argument.
            view.BeforeSelChanged += (s, e) => { sender = s; args = e; e.cancel = true; };
            view.KeyDownEvent += (s, e) => e.keyCode = (short)(e.keyCode + e.shift);
            view.QueryContextMenu += (s, e) => e.items += e.separator + "Rename";
            int clicks = 0;
            view.ClickEvent += (s, e) => clicks++;

            bool cancel = false;
            sink.BeforeSelChanged(oldFolder, newFolder, ref cancel);
            short key = 65;
            // The handler computes 65 + 2 = 67, which must reach key after the call.
            sink.KeyDown(ref key, 2);
            string items = "Open", separator = "|";
            // The handler appends separator then "Rename", so items becomes "Open|Rename".
            sink.QueryContextMenu(newFolder, ref items, ref separator);
            sink.Click();

            Assert.That(sender, Is.SameAs(view));
            Assert.That(args.oldFolder, Is.SameAs(oldFolder));
            Assert.That(args.newFolder, Is.SameAs(newFolder));
            Assert.That(cancel, Is.True);
            Assert.That(key, Is.EqualTo(67));
            Assert.That(items, Is.EqualTo("Open|Rename"));
            Assert.That(clicks, Is.EqualTo(1));
        }

        [Test]
        public void WithNoControlAttachedMembersThrowInvalidActiveXState()
        {
            var view = new AxExFolderView();

            // The read is assigned to a local because a bare property access is not a valid
            // statement.
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => { var lines = view.HasLines; });
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => view.IncludeFolder = true);
            Assert.Throws<AxHost.InvalidActiveXStateException>(() => view.get_SpecialFolderPath(SpecialFolderPathEnum.Desktop));
            view.BackColor = System.Drawing.Color.Red;
            Assert.That(view.BackColor, Is.EqualTo(System.Drawing.Color.Red), "an ambient property keeps its own value");
        }
    }
}
