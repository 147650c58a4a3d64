<script type="text/javascript" src="SCORM_API_wrapper.js"></script>
<script type="text/javascript">
var scormStarted=false;
function scormStart(){ if (!scormStarted && typeof SCORMInitialize=='function') scormStarted=SCORMInitialize(); }
if (window.addEventListener){ window.addEventListener('load', scormStart, false); window.addEventListener('unload', function(){ if (scormStarted) SCORMTerminate(); }, false); }
function showScorm(correctList, incorrectList, totalcorrect,totaltried, totalincorrect, quiztitle, tries, SIZE, address){
 var pct = SIZE>0 ? Math.round(totalcorrect*100/SIZE) : 0;
 scormStart();
 if (scormStarted){
  SCORMSetValue('cmi.score.min','0'); SCORMSetValue('cmi.score.max','100');
  SCORMSetValue('cmi.score.raw', String(pct)); SCORMSetValue('cmi.score.scaled', String(pct/100));
  SCORMSetValue('cmi.completion_status', totaltried>=SIZE ? 'completed' : 'incomplete');
  SCORMSetValue('cmi.success_status', pct>=PassCent ? 'passed' : 'failed');
  SCORMCommit();
 }
 var text=totalcorrect+' / '+SIZE+' ('+pct+'%)';
 var u=document.getElementById('userText'); if (u!=null) u.value=text;
 var d=document.getElementById('debugConsole');
 if (d!=null){ d.style.display='block'; d.innerHTML='<b>'+plainText(quiztitle)+'</b><br>'+text+'<br>'+passMessage(); }
}
function hideScorm(){ var d=document.getElementById('debugConsole'); if (d!=null) d.style.display='none'; }
</script>