using System;
using System.Windows.Forms;
using AxGIF89Lib;

// Does what a host program does with the animated-GIF control: creates an AxGif89a, puts it on a
// form and sets Enabled. Each step prints what happened.
static class Program
{
	[STAThread]
	static int Main()
	{
		Form oForm = new Form { Text = "AxGif89a example" };
		AxGif89a oGif = new AxGif89a();
		Console.WriteLine("Created " + oGif.GetType().FullName);

		((System.ComponentModel.ISupportInitialize)oGif).BeginInit();
		oGif.Location = new System.Drawing.Point(8, 8);
		oGif.Size = new System.Drawing.Size(32, 32);
		oForm.Controls.Add(oGif);
		((System.ComponentModel.ISupportInitialize)oGif).EndInit();
		Console.WriteLine("Added to the form: " + oForm.Controls.Contains(oGif));

		// Without an attached control Enabled falls back to the host's own state.
		oGif.Enabled = false;
		Console.WriteLine("Enabled set to false, reads " + oGif.Enabled);
		oGif.Enabled = true;
		Console.WriteLine("Enabled set to true, reads " + oGif.Enabled);

		// Every other member needs the ActiveX control itself.
		try
		{
			oGif.Play();
			Console.WriteLine("Play ran");
		}
		catch (AxHost.InvalidActiveXStateException ex)
		{
			Console.WriteLine("Play: " + ex.GetType().Name + " (no ActiveX control attached)");
		}

		// Showing the form would make the control create its window, which needs the ActiveX
		// control: that step is tried on the control alone, so a failure leaves no broken form.
		try
		{
			IntPtr hWnd = oGif.Handle;
			Console.WriteLine("Control window created: " + hWnd);
		}
		catch (Exception ex)
		{
			Console.WriteLine("Creating the control's window: " + ex.GetType().Name + ": " + ex.Message);
		}
		oForm.Dispose();
		Console.WriteLine(Type.GetType("Mono.Runtime") != null
			? "Running under Mono: no ActiveX control can be attached, so the GIF is never loaded or played."
			: "ActiveX hosting depends on the GIF89 control being registered on this machine.");
		return 0;
	}
}
